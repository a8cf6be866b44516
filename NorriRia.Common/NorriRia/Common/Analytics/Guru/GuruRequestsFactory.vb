Namespace NorriRia.Common.Analytics.Guru
    ''' <summary>
    ''' Creates one BaseRequest per named screen, each bound to a fixed endpoint id. Nothing is
    ''' fetched until GetData is called on the returned request.
    ''' </summary>
    Public Class GuruRequestsFactory
        ''' <summary>
        ''' ReadOnly, so it keeps the options object passed to the constructor for the factory's
        ''' whole lifetime; every method below reads only NorriRiaHost and NorriRiaEncryptedUsername
        ''' from it.
        ''' </summary>
        Private ReadOnly _applicationOptions As IApplicationOptions

        ''' <summary>
        ''' Options are only stored here. A Nothing argument fails with NullReferenceException at
        ''' the first factory call, not now. Host and username are read again on every call, so
        ''' option changes apply to requests created afterwards.
        ''' </summary>
        Public Sub New(applicationOptions As IApplicationOptions)
            _applicationOptions = applicationOptions
        End Sub

        ''' <summary>
        ''' The id is used verbatim as the path segment after gs/, so it must stay URL-safe. Editing
        ''' it silently points this method at another screen; only the service can reject an unknown
        ''' id.
        ''' </summary>
        Public Function GetOberweisOctagonScreenRequest() As Requests.BaseRequest

            ' Requests.BaseRequest in the signature resolves to Guru.Requests.BaseRequest, the
            ' non-generic type built here, not the BaseRequest(Of T) used by the EconomicData
            ' requests. Each call builds a new instance.
            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                 _applicationOptions.NorriRiaEncryptedUsername,
                                                 "tp_o_guru_strategies_60312dce8eac9e7ab5ecc608")
        End Function

        ''' <summary>
        ''' Shares its first eight characters, 60312dd0, with the ids in GetTempletonScreenRequest
        ''' and GetTRowePriceScreenRequest; only the remaining characters tell the three apart.
        ''' </summary>
        Public Function GetWalterSchlossNew_LowsScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                 _applicationOptions.NorriRiaEncryptedUsername,
                                                 "tp_o_guru_strategies_60312dd02926d0839b2e62dc")
        End Function

        ''' <summary>
        ''' Each call returns a new object, so two calls give two distinct requests bound to the
        ''' same id.
        ''' </summary>
        Public Function GetTempletonScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                 _applicationOptions.NorriRiaEncryptedUsername,
                                                 "tp_o_guru_strategies_60312dd0bee84c3efaa39cf9")
        End Function

        ''' <summary>
        ''' Paired with GetGrahamDefensiveInvestorUtilityScreenRequest. Both ids begin 60312dc7, as
        ''' does the enterprising-investor id, so compare all characters after the prefix when
        ''' editing any of the three.
        ''' </summary>
        Public Function GetGrahamDefensiveInvestorNonUtilityScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                 _applicationOptions.NorriRiaEncryptedUsername,
                                                 "tp_o_guru_strategies_60312dc76fd94e3b88f72a4a")
        End Function

        ''' <summary>
        ''' This and GetFoolishSmallCap8ScreenRequest use distinct ids, so the revised and original
        ''' screens are separate results, not aliases.
        ''' </summary>
        Public Function GetFoolishSmallCap8RevisedScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                 _applicationOptions.NorriRiaEncryptedUsername,
                                                 "tp_o_guru_strategies_60312dc6ae79244f0b357b21")
        End Function

        ''' <summary>
        ''' The ids here and in GetFoolishSmallCap8RevisedScreenRequest share their first
        ''' characters; check the whole string when editing either.
        ''' </summary>
        Public Function GetFoolishSmallCap8ScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                 _applicationOptions.NorriRiaEncryptedUsername,
                                                 "tp_o_guru_strategies_60312dc642dbeb128241c72f")
        End Function

        ''' <summary>
        ''' Begins 60312dca like the GetNeffScreenRequest id; the two differ from the ninth
        ''' character on.
        ''' </summary>
        Public Function GetMurphyTechnologyScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dca3d2f0b5e352ff87e")
        End Function

        ''' <summary>
        ''' This is the only id here beginning 60312dd2, so no other id is close to it.
        ''' </summary>
        Public Function GetZweigScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dd25db1a9372c9d353a")
        End Function

        ''' <summary>
        ''' Shares its first eight characters with GetMurphyTechnologyScreenRequest. Swapping these
        ''' two strings would exchange the screens with no compile error.
        ''' </summary>
        Public Function GetNeffScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dca5faeb841a76bedf8")
        End Function

        ''' <summary>
        ''' Third of the ids starting 60312dd0, along with GetWalterSchlossNew_LowsScreenRequest and
        ''' GetTempletonScreenRequest.
        ''' </summary>
        Public Function GetTRowePriceScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dd03f40eb708f98f0ef")
        End Function

        ''' <summary>
        ''' One of three ids starting 60312dc8, along with GetKirkpatrickBargainScreenRequest and
        ''' GetKirkpatrickValueScreenRequest.
        ''' </summary>
        Public Function GetLakonishokScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc8613a5889babf3997")
        End Function

        ''' <summary>
        ''' Begins 60312dd1 like GetWangerRevisedScreenRequest; the two differ from the ninth
        ''' character on.
        ''' </summary>
        Public Function GetWeissBlueChipDivYieldScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dd17f7a4653b6bd635b")
        End Function

        ''' <summary>
        ''' Begins 60312dcc like GetOShaughnessyGrowthScreenIIRequest, not like
        ''' GetOShaughnessyGrowthScreenRequest, so similar method names are no guide to which ids
        ''' look alike.
        ''' </summary>
        Public Function GetOShaughnessyGrowthMarketLeadersScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dcc528e2a3032804c17")
        End Function

        ''' <summary>
        ''' Distinct from the defensive-investor ids below, although the names are similar.
        ''' </summary>
        Public Function GetGrahamEnterprisingInvestorRevisedRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc77e97cf438ddcd6f5")
        End Function

        ''' <summary>
        ''' Begins 60312dc5, a start shared only with GetDriehausRevisedScreenRequest.
        ''' </summary>
        Public Function GetBuffettHagstromScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc5279deb33850a7159")
        End Function

        ''' <summary>
        ''' This id and those in GetDriehausScreenRequest, GetDremanScreenRequest and
        ''' GetBuffettologySustainableGrowthScreenRequest differ only in their last two characters.
        ''' A one-character slip selects another screen with no error.
        ''' </summary>
        Public Function GetBuffettologyEPSGrowthRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_603a609682dc3f27297036f0")
        End Function

        ''' <summary>
        ''' One of three ids starting 60312dcd, with GetOShaughnessyGrowthScreenRequest and
        ''' GetOShaughnessySmallCapGrowthAndValueScreenRequest.
        ''' </summary>
        Public Function GetOShaughnessyTinyTitansScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dcd26fe9d30a78b74ba")
        End Function

        ''' <summary>
        ''' Ends in ed, while the Dreman id ends in ee and the sustainable-growth id ends in ef.
        ''' These three consecutive endings are easy to transpose.
        ''' </summary>
        Public Function GetDriehausScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_603a609682dc3f27297036ed")
        End Function

        ''' <summary>
        ''' Begins 60312dc9 like GetKirkpatrickGrowthScreenRequest.
        ''' </summary>
        Public Function GetLynchScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc93df6ed033530c25c")
        End Function

        ''' <summary>
        ''' The Kirkpatrick bargain, growth and value screens are three separate methods. Bargain
        ''' and value share the 60312dc8 start, while growth starts 60312dc9.
        ''' </summary>
        Public Function GetKirkpatrickBargainScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc83b28728df4f06278")
        End Function

        ''' <summary>
        ''' Separate id from GetDriehausScreenRequest; swapping the two strings would silently
        ''' exchange the screens.
        ''' </summary>
        Public Function GetDriehausRevisedScreenRequest() As Requests.BaseRequest

            ' Begins 60312dc5, while GetDriehausScreenRequest begins 603a6096, so the two Driehaus
            ' ids do not even share a prefix.
            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc57cc00d7703b7479a")
        End Function

        ''' <summary>
        ''' Ends in ef, next to the EPS-growth id's f0 and the Dreman id's ee. A one-character edit
        ''' here moves the request to either of those screens.
        ''' </summary>
        Public Function GetBuffettologySustainableGrowthScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_603a609682dc3f27297036ef")
        End Function

        ''' <summary>
        ''' Begins 603a6095 rather than 603a6096, so it falls outside the four ids flagged on
        ''' GetBuffettologyEPSGrowthRequest. Everything between its eighth character and its last
        ''' two still matches theirs.
        ''' </summary>
        Public Function GetFisherPhilipScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_603a609582dc3f27297036a1")
        End Function

        ''' <summary>
        ''' This is the only id here starting 60312dcb. Each O'Shaughnessy variant has its own
        ''' method and its own literal id.
        ''' </summary>
        Public Function GetOShaughnessyAllCapScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dcb57ab7966763ac7e2")
        End Function

        ''' <summary>
        ''' Starts 60312dcd with the tiny-titans and small-cap growth-and-value ids, whereas the II
        ''' variant starts 60312dcc.
        ''' </summary>
        Public Function GetOShaughnessyGrowthScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dcdf685c2667affc19b")
        End Function

        ''' <summary>
        ''' Begins 60312dc9 like GetLynchScreenRequest; the two differ from the ninth character on.
        ''' </summary>
        Public Function GetKirkpatrickGrowthScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc9801d6b03716d45b3")
        End Function

        ''' <summary>
        ''' Separate id from GetOShaughnessyGrowthScreenRequest; the II variant is its own screen.
        ''' </summary>
        Public Function GetOShaughnessyGrowthScreenIIRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dcc8b32577ad2124bdf")
        End Function

        ''' <summary>
        ''' Ends in ee, between the Driehaus (ed) and sustainable-growth (ef) endings, so check the
        ''' last two characters first when editing this group.
        ''' </summary>
        Public Function GetDremanScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_603a609682dc3f27297036ee")
        End Function

        ''' <summary>
        ''' Third id starting 60312dcd; it differs from the other two from the ninth character on.
        ''' </summary>
        Public Function GetOShaughnessySmallCapGrowthAndValueScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dcdb83cdb620e1f116e")
        End Function

        ''' <summary>
        ''' The utility and non-utility variants use different ids; each returns only its own
        ''' screen.
        ''' </summary>
        Public Function GetGrahamDefensiveInvestorUtilityScreenRequest() As Requests.BaseRequest

            ' Begins 60312dc7, like the non-utility and enterprising-investor ids.
            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                          _applicationOptions.NorriRiaEncryptedUsername,
                                                          "tp_o_guru_strategies_60312dc7b136578d10b8619e")
        End Function

        ''' <summary>
        ''' This is the only id here not starting with 6031 or 603a. The method name says strategy
        ''' rather than screen, yet the request is built exactly like the screen requests.
        ''' </summary>
        Public Function GetCathieWoodVsUserPortfolioStrategyRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                         _applicationOptions.NorriRiaEncryptedUsername,
                                                         "tp_o_guru_strategies_604418f3e0f8d00ad95a4c34")
        End Function

        ''' <summary>
        ''' Begins 60312dd1 like GetWeissBlueChipDivYieldScreenRequest.
        ''' </summary>
        Public Function GetWangerRevisedScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                         _applicationOptions.NorriRiaEncryptedUsername,
                                                         "tp_o_guru_strategies_60312dd195e7b43282744742")
        End Function

        ''' <summary>
        ''' Last of the three ids starting 60312dc8. No two methods in this class share an id, so
        ''' duplicating a string during an edit would make two methods fetch the same screen.
        ''' </summary>
        Public Function GetKirkpatrickValueScreenRequest() As Requests.BaseRequest

            Return New Guru.Requests.BaseRequest(_applicationOptions.NorriRiaHost,
                                                         _applicationOptions.NorriRiaEncryptedUsername,
                                                         "tp_o_guru_strategies_60312dc8ceb34927801ded93")
        End Function

    End Class
End Namespace
