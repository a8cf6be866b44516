Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports System.IO
Imports System.ComponentModel
Imports System.Net
Imports LogicNP.CryptoLicensing
Imports System.Web


Partial Public Class XLLModule1
    Inherits ADXXLLModule
#Region " Component Designer generated code "
#Region " Auto-generated "
    Partial Friend Class XLLContainer
        ''' <summary>
        ''' Looks up the machine code stored against a license key and returns it as a string, or an
        ''' empty string when neither lookup yields a value. The memoized service endpoint is tried
        ''' first, and the database query below runs only if that call throws.
        ''' </summary>
        Public Shared Function lic_associated_m_code(license_key As String) As String
            Dim temp As String = ""
            Dim client As New WebClient()
            Try
                ' A slash in the key would split the URL path segment, so each one is swapped for
                ' a fixed token before the key is placed in the request path.
                license_key = Replace(license_key, "/", "norriRia")
                Dim outputstr = GroupCalls.FetchControlPlaneMemo(publicvars.mainurlforapisetting & "machine_code_in_DB/" & license_key, 300)
                temp = outputstr
                ' Jumping to skip on any non-throwing result means an empty string from the first
                ' endpoint is returned as is, without reaching the database fallback.
                GoTo skip
            Catch ex As Exception
            End Try

GoDeep:
            ' Single quotes in the key are doubled so the value stays inside one quoted SQL
            ' literal; Top 1 keeps the result to a single machine code even if the key appears
            ' more than once.
            Dim connectionString As String = "Select Top 1 LS_MachineCode from norriria.dbo.licLicenseManagement where LS_LicenseCode ='" & Replace(license_key, "'", "''") & "';"
            Dim matchcode = ""
            Try
                ' The query text is encoded by the add-in instance before being put into the URL.
                ' Failures are logged and leave matchcode empty, so the method falls through and
                ' returns whatever temp already holds.
                matchcode = GroupCalls.FetchControlPlaneMemo(publicvars.mainurlforapisetting & "RunDBReturnValue/" & AddinModule.CurrentInstance.EncodedQuery(connectionString) & "/", 300)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
            End Try

            Try
                ' Only a non-empty database result replaces temp; otherwise temp keeps its earlier
                ' value, which is an empty string whenever this path is reached after an
                ' exception.
                If matchcode <> "" Then
                    temp = matchcode
                    GoTo skip
                End If
            Catch ex As Exception
            End Try

            temp = temp

skip:

            ' Assigning the function name sets the return value; both the early jump and the
            ' fallthrough end here.
            lic_associated_m_code = temp
        End Function
        ''' <summary>
        ''' Writes the given machine code onto the license row and reports True when the write call
        ''' returns without throwing, False when it throws (the exception is logged).
        ''' </summary>
        Public Shared Function lic_add_m_code_to_lic(mcode As String, license_key As String) As Boolean
            lic_add_m_code_to_lic = False
            ' Both values have single quotes doubled for the same reason as in the lookup query; a
            ' key matching no row still counts as success because only exceptions are treated as
            ' failure.
            Dim connectionString As String = "UPDATE norriria.dbo.licLicenseManagement SET LS_MachineCode = '" & Replace(mcode, "'", "''") & "' WHERE LS_LicenseCode='" & Replace(license_key, "'", "''") & "';"
            Try
                GroupCalls.FetchControlPlaneWrite(publicvars.mainurlforapisetting & "RunDB/" & AddinModule.CurrentInstance.EncodedQuery(connectionString))
                ' The memo is cleared after the write so a later lic_associated_m_code call
                ' fetches the new machine code instead of a cached earlier answer.
                GroupCalls.ClearControlPlaneMemo()
                lic_add_m_code_to_lic = True
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                lic_add_m_code_to_lic = False
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when the license loaded from local storage is bound on the server to
        ''' this computer's machine code and its subscription is reported active; every other
        ''' outcome returns False.
        ''' </summary>
        Public Shared Function gUser() As Boolean
            Dim response As Boolean = False
            Dim CryptPubKey = "AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ=="
            ' The storage mode is built from the integer 2 and the public key is passed in; Load
            ' must run before LicenseCode is read, or the code is not read from storage.
            Dim cls As New CryptoLicense(CType(2, LicenseStorageMode), CryptPubKey)
            cls.Load()
            Dim licenseCode = cls.LicenseCode
            Dim MachineCodeRepresents As String = cls.GetLocalMachineCodeAsString()

            Dim val = lic_associated_m_code(licenseCode)
            ' Plain string equality is used, so the comparison is case-sensitive, and an empty
            ' server result never matches a non-empty local machine code.
            If val = MachineCodeRepresents Then
                ' The subscription check runs only after the machine code matches, so an unbound
                ' or mismatched license never reaches that call.
                If FSSubscriptionIDActive(licenseCode, "") Then
                    response = True
                Else
                    response = False
                End If
            Else
                response = False
            End If
            Return response

        End Function

        ''' <summary>
        ''' Returns the user ID kept in the application's user settings, with no validation.
        ''' </summary>
        Public Shared Function userid() As String
            Return My.Settings.UserID
        End Function

        ''' <summary>
        ''' Returns the user name kept in the application's user settings.
        ''' </summary>
        Public Shared Function username() As String
            Return My.Settings.UserName
        End Function


        ''' <summary>
        ''' Builds a CryptoLicense with the same storage mode and key as gUser but returns
        ''' LicenseCode without calling Load first.
        ''' </summary>
        Public Shared Function licenseKey() As String
            Dim CryptPubKey = "AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ=="
            Dim cls As New CryptoLicense(CType(2, LicenseStorageMode), CryptPubKey)
            Return cls.LicenseCode

        End Function

        ''' <summary>
        ''' Left-pads a single-character value with one zero: "7" becomes "07", while "" and "12"
        ''' are returned unchanged because only length 1 is padded.
        ''' </summary>
        Public Shared Function ZeroAdded(ByVal val As String) As String
            ZeroAdded = val
            If Len(val) = 1 Then
                ZeroAdded = "0" & val
            End If
        End Function

        ''' <summary>
        ''' Returns one matching line from the symbol's cached fundamentals text file for the given
        ''' year and quarter. The file is refreshed first when it is missing or stale, and every
        ''' failure path returns "NA" or a not-found message instead of throwing.
        ''' </summary>
        Public Shared Function LineValue(ByVal symbol As String, ByVal stringToFind As String, ByVal year As String, ByVal quarter As String) As String

            ' An invalid symbol returns "NA" before any file or network work.
            If Not ExcelHelper.CheckSymbol(symbol) Then Return "NA"

            Try
                Dim fundamentalsPath = GetFileNameFundamentals(symbol)

                If String.IsNullOrEmpty(fundamentalsPath) Then
                    Return "NA"
                End If

                ' Or evaluates both sides; for a missing file, GetLastWriteTimeUtc returns a fixed
                ' early date instead of throwing, so the age test is harmless. TimeSpan.Days > 1
                ' means a refresh only after at least two whole days, e.g. 47 hours gives Days = 1
                ' and no reload.
                If Not File.Exists(fundamentalsPath) Or (DateTime.UtcNow - File.GetLastWriteTimeUtc(fundamentalsPath)).Days > 1 Then
                    AddinModule.CurrentInstance.LoadFundamentals(symbol)
                End If

                ' Checked again after the load attempt, because LoadFundamentals may fail to
                ' produce the file.
                If Not File.Exists(fundamentalsPath) Then
                    Return "Historical fundamentals not found for this symbol"

                End If
                Dim fileData As New System.IO.FileInfo(fundamentalsPath)
                Dim size = fileData.Length
                ' A file under 100 bytes is treated as having no usable data and gets the same
                ' message as a missing file.
                If size < 100 Then Return "Historical fundamentals not found for this symbol"


                ' Parsing errors, such as a matching line with too few comma-separated fields, are
                ' logged and turned into "NA" here.
                Try
                    LineValue = returnStringFromTextFind(fundamentalsPath, stringToFind, year, quarter)
                Catch ex As Exception
                    Logging.LogMessageToFile(ex, Nothing)
                    Return "NA"
                End Try

                Return LineValue

            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' Builds a lookup key from symbol, metric code and period suffix. A blank quarter means
        ''' most recent year (MRY), otherwise TTM in any case means MRT, otherwise MRQ. Example:
        ''' ("REVENUE", "AAPL", "", "") gives "AAPL_REVENUE_MRY".
        ''' </summary>
        Public Shared Function ToFindString(ByVal maincode As String, ByVal symbol As String, ByVal quarter As String, ByVal TTM As String) As String
            Dim val = ""
            ' Quarter is tested before TTM, so a blank quarter yields MRY even when TTM is "TTM".
            If quarter.ToString = "" Then
                val = symbol & "_" & maincode & "_MRY"
            ElseIf TTM.ToUpper = "TTM" Then
                val = symbol & "_" & maincode & "_MRT"
            Else
                val = symbol & "_" & maincode & "_MRQ"
            End If
            Return val
        End Function

        ''' <summary>
        ''' Returns the cache file path as the symbol name plus ".txt" inside the fundamentals
        ''' folder, e.g. AAPL maps to ...\Fundamentals\AAPL.txt. If building the folder path throws,
        ''' it returns an empty string, which LineValue treats as "NA".
        ''' </summary>
        Public Shared Function GetFileNameFundamentals(symbol As String) As String
            GetFileNameFundamentals = ""
            Try
                GetFileNameFundamentals = GetTempFolderFundamentals() & "\" & symbol & ".txt"
            Catch ex As Exception
                GetFileNameFundamentals = ""
            End Try
        End Function

        ''' <summary>
        ''' Resolves the fundamentals folder under the machine-wide CommonApplicationData folder,
        ''' creating it when absent, so callers can write into it right away.
        ''' </summary>
        Public Shared Function GetTempFolderFundamentals() As String
            Dim folderExists = System.IO.Directory.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\NorriRia\Fundamentals")
            If folderExists = False Then System.IO.Directory.CreateDirectory(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\NorriRia\Fundamentals")
            Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\NorriRia\Fundamentals"
        End Function


        ''' <summary>
        ''' Scans the text file line by line and returns the first full line that contains the
        ''' search token and matches the year (third comma field) and, when a quarter is given, the
        ''' quarter (fourth field). It returns an empty string when no line matches.
        ''' </summary>
        Public Shared Function returnStringFromTextFind(ByVal pathOfTextFile As String, ByVal ValueToFind As String, ByVal year As String, ByVal quarter As String) As String
            Dim val = ""
            ' Compound keys are collapsed to a bare token, so "AAPL_MARKETCAP_MRY" is searched as
            ' "MARKETCAP". The branches are tested in order and the first containing match wins;
            ' keys matching none are searched unchanged.
            If ValueToFind.Contains("DIVYIELD") Then
                ValueToFind = "DIVYIELD"
            ElseIf ValueToFind.Contains("EV_") Then
                ValueToFind = "EV"
            ElseIf ValueToFind.Contains("FXUSD") Then
                ValueToFind = "FXUSD"
            ElseIf ValueToFind.Contains("MARKETCAP") Then
                ValueToFind = "MARKETCAP"
            ElseIf ValueToFind.Contains("EVENT") Then
                ValueToFind = "EVENT"
            ElseIf ValueToFind.Contains("FILINGDATE") Then
                ValueToFind = "FILINGDATE"
            ElseIf ValueToFind.Contains("FILINGTYPE") Then
                ValueToFind = "FILINGTYPE"
            ElseIf ValueToFind.Contains("PRICE") Then
                ValueToFind = "PRICE"
            ElseIf ValueToFind.Contains("SHAREFACTOR") Then
                ValueToFind = "SHAREFACTOR"
            ElseIf ValueToFind.Contains("SHARESBAS") Then
                ValueToFind = "SHARESBAS"
            End If
            ' The Using block disposes the reader even when the GoTo leaves it early.
            Using sr As New StreamReader(pathOfTextFile)
                ' An empty quarter selects the annual search, which compares only the year field.
                If quarter = "" Then
                    While Not sr.EndOfStream
                        Dim line As String
                        line = sr.ReadLine()
                        If line.Contains(ValueToFind) Then
                            ' Field indexes are zero-based, so (2) is the third field; a
                            ' containing line with fewer than three fields throws
                            ' IndexOutOfRangeException to the caller.
                            If line.Split(","c)(2) = year Then
                                val = line
                                ' A matched line starting with "Index" is replaced by a fixed
                                ' not-available message instead of being returned raw.
                                If Left(val, 5) = "Index" Then val = "Data item not available."
                                returnStringFromTextFind = (val)
                                GoTo skip
                            End If
                        End If
                    End While
                Else
                    While Not sr.EndOfStream
                        Dim line As String
                        line = sr.ReadLine()
                        If line.Contains(ValueToFind) Then
                            ' And evaluates both comparisons, so the line is split twice and needs
                            ' at least four fields. Year and quarter are compared as exact
                            ' strings, so "1" and "01" do not match.
                            If line.Split(","c)(2) = year And line.Split(","c)(3) = quarter Then
                                val = (line)
                                sr.Dispose()
                                returnStringFromTextFind = (val)
                                GoTo skip
                            End If
                        End If
                    End While
                End If
                sr.Dispose()
            End Using
skip:
            ' Both the early jump and a full scan end here, so val holds either the matched line
            ' or the empty initial value.
            returnStringFromTextFind = val
        End Function

        'XFS

        Public Shared Function hf_FundamentalValue(ByVal Symbol As String, ByVal metric As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' Fetches any metric by code from the fundamentals web service. It checks the symbol
            ' and license, builds a URL from symbol, upper-cased metric, period suffix, year and
            ' quarter, and returns a Double when the reply is numeric or the reply text otherwise.
            ' Any exception gives "NA".
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                ' Without a valid subscription of the required type, the shared msg text is
                ' returned and no request is made.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = metric.ToUpper()
                ' Only the last three characters of this key (MRY, MRT or MRQ) are used below; the
                ' symbol upper-casing affects nothing in the URL.
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                ' The quarter default is applied after the suffix was chosen, so a blank quarter
                ' still gives MRY but sends "2" in the quarter slot, e.g.
                ' .../getFundamentalValue/msft/NETINC/MRY/2022/2.
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter
                ' The decimal separator is normalized before the numeric test so that a server
                ' reply such as "1234.5" converts with CDbl under the current culture. Non-numeric
                ' replies pass through as text for the cell.
                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        'RUO

        Public Shared Function hf_Revenue_USD(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' Follows the same pattern as hf_FundamentalValue with the metric fixed to REVENUEUSD.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                ' The timer covers only the license check and URL building; the elapsed
                ' milliseconds go to debug output before the web request starts.
                Dim stpWatch = Stopwatch.StartNew()
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "REVENUEUSD"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter
                stpWatch.Stop()
                Debug.WriteLine(stpWatch.ElapsedMilliseconds)
                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        'RUN

        Public Shared Function hf_Revenue(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with the metric fixed to REVENUE and no declared return
            ' type, so it returns Object.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "REVENUE"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter
                ' The inner Try catches request and conversion errors and returns "NA", the same
                ' value the outer handler gives for errors raised earlier.
                Try
                    Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                    If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
                Catch ex As Exception
                    Return "NA"
                End Try
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        'copied
        Public Shared Function hf_Cost_of_Revenue(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code COR; e.g. a quarter of "3" with TTM "ttm"
            ' sends suffix MRT and quarter 3.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "COR"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        'GRP

        Public Shared Function hf_Gross_Profit(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code GP; the period suffix and quarter rules
            ' are those of ToFindString and the blank-quarter default.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "GP"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        'RDA
        Public Shared Function hf_Research_and_Development_Expense(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code RND.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "RND"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'SGNA
        Public Shared Function hf_Selling_General_and_Administrative_Expense(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code SGNA.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "SGNA"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'EBIT
        Public Shared Function hf_Earning_Before_Interest_and_Taxes_EBIT(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code EBIT.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "EBIT"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'EBU
        Public Shared Function hf_Earning_Before_Interest_and_Taxes_USD(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code EBITUSD.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "EBITUSD"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'INX
        Public Shared Function hf_Interest_Expense(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code INTEXP.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "INTEXP"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        'EBT
        Public Shared Function hf_Earnings_before_Tax(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code EBT.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "EBT"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'TAX
        Public Shared Function hf_Income_Tax_Expense(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code TAXEXP.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "TAXEXP"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'NIC
        Public Shared Function hf_Net_Income(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code NETINC.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "NETINC"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        'PFD

        Public Shared Function hf_Preferred_Dividends_Income_Statement_Impact(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "")
            ' Follows the same pattern with metric code PREFDIVIS; like the others, a numeric
            ' reply becomes a Double and anything else is returned as text.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim ruleParameter = "PREFDIVIS"
                Dim typeOfParam = ToFindString(ruleParameter, Symbol.ToUpper(), quarter, TTM)
                Dim url As String = ""
                If quarter = "" Then quarter = "2"
                url = publicvars.mainurlforapisetting + "getFundamentalValue/" & Symbol & "/" & ruleParameter & "/" & Right(typeOfParam, 3) & "/" & year & "/" & quarter

                Dim retur As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(retur) Then Return CDbl(retur) Else Return retur
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


    End Class
#End Region
#End Region
End Class
