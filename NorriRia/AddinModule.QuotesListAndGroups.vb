' Defines plain data holders for option-style quote rows (prices, volume, greeks, strike, expiry),
' nested inside the add-in module. QuotesList carries one row in two parallel sets of fields.
' QuotesGroupList gathers such rows under one expiry string. Neither class computes, validates or
' fetches anything: every property only reads or writes its backing field, so whatever code fills
' them decides what the values mean. The CallPutType enum sits alongside with explicit integer
' values.
Imports NorriRia.Common.Serialization
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Tweetinvi
Imports Tweetinvi.Core
Imports Tweetinvi.Models
Imports Tweetinvi.Parameters
Imports Tweetinvi.Helpers
Imports EO.Base
Imports NorriRia.Common
Imports NorriRia.QuoteRetrivers
Imports NorriRia.DataSellers.CSIDataNet

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' One row holding two side-by-side sets of quote figures. The unsuffixed properties read and
    ''' write the c_ fields, and the same names ending in P read and write the p_ fields. Strike and
    ''' ExpiryDate exist only once, so both sets in a row share them. A fresh instance has every
    ''' field Nothing, and nothing makes the two sets be filled together.
    ''' </summary>
    Public Class QuotesList
        Private c_symbol As String
        ''' <summary>
        ''' Nullable doubles let a missing figure stay Nothing instead of reading as 0. Arithmetic
        ''' with a Nothing operand yields Nothing, so readers should check HasValue or use
        ''' GetValueOrDefault before computing with these.
        ''' </summary>
        Private c_last As Double?
        Private c_change As Double?
        Private c_vol As Double?
        Private c_bid As Double?
        Private c_ask As Double?
        Private c_openInt As Double?
        Private c_contractHigh As Double?
        Private c_contractLow As Double?
        Private c_delta As Double?
        Private c_gamma As Double?
        Private c_theta As Double?
        Private c_rho As Double?
        Private c_vega As Double?
        Private c_impvol As Double?
        Private c_strike As Double?
        ''' <summary>
        ''' Expiry is kept as raw text with no parsing or format check, so sorting or comparing it
        ''' is a string comparison unless the caller converts it first.
        ''' </summary>
        Private c_expiryDate As String

        ''' <summary>
        ''' Second field set, mirroring the c_ fields one for one except strike and expiry. The
        ''' pairs stay aligned only if a figure added to one set also gets a matching field and
        ''' property in the other.
        ''' </summary>
        Private p_symbol As String
        Private p_last As Double?
        Private p_change As Double?
        Private p_vol As Double?
        Private p_bid As Double?
        Private p_ask As Double?
        Private p_openInt As Double?
        Private p_contractHigh As Double?
        Private p_contractLow As Double?
        Private p_delta As Double?
        Private p_gamma As Double?
        Private p_theta As Double?
        Private p_rho As Double?
        Private p_vega As Double?
        Private p_impvol As Double?

        ''' <summary>
        ''' Each property below is a straight pass-through with no side effects or change
        ''' notification, so setting one value never touches any other field.
        ''' </summary>
        Public Property Symbol As String
            Get
                Return c_symbol
            End Get
            Set(value As String)
                c_symbol = value
            End Set
        End Property

        Public Property Last As Double?
            Get
                Return c_last
            End Get
            Set(value As Double?)
                c_last = value
            End Set
        End Property

        Public Property Change As Double?
            Get
                Return c_change
            End Get
            Set(value As Double?)
                c_change = value
            End Set
        End Property

        Public Property Vol As Double?
            Get
                Return c_vol
            End Get
            Set(value As Double?)
                c_vol = value
            End Set
        End Property

        Public Property Bid As Double?
            Get
                Return c_bid
            End Get
            Set(value As Double?)
                c_bid = value
            End Set
        End Property

        Public Property Ask As Double?
            Get
                Return c_ask
            End Get
            Set(value As Double?)
                c_ask = value
            End Set
        End Property

        Public Property OpenInt As Double?
            Get
                Return c_openInt
            End Get
            Set(value As Double?)
                c_openInt = value
            End Set
        End Property

        Public Property ContractHigh As Double?
            Get
                Return c_contractHigh
            End Get
            Set(value As Double?)
                c_contractHigh = value
            End Set
        End Property

        Public Property ContractLow As Double?
            Get
                Return c_contractLow
            End Get
            Set(value As Double?)
                c_contractLow = value
            End Set
        End Property

        Public Property Delta As Double?
            Get
                Return c_delta
            End Get
            Set(value As Double?)
                c_delta = value
            End Set
        End Property

        Public Property Gamma As Double?
            Get
                Return c_gamma
            End Get
            Set(value As Double?)
                c_gamma = value
            End Set
        End Property

        Public Property Theta As Double?
            Get
                Return c_theta
            End Get
            Set(value As Double?)
                c_theta = value
            End Set
        End Property

        Public Property Rho As Double?
            Get
                Return c_rho
            End Get
            Set(value As Double?)
                c_rho = value
            End Set
        End Property

        Public Property Vega As Double?
            Get
                Return c_vega
            End Get
            Set(value As Double?)
                c_vega = value
            End Set
        End Property

        Public Property ImpliedVolatality As Double?
            Get
                Return c_impvol
            End Get
            Set(value As Double?)
                c_impvol = value
            End Set
        End Property

        Public Property Strike As Double?
            Get
                Return c_strike
            End Get
            Set(value As Double?)
                c_strike = value
            End Set
        End Property

        Public Property ExpiryDate As String
            Get
                Return c_expiryDate
            End Get
            Set(value As String)
                c_expiryDate = value
            End Set
        End Property

        ''' <summary>
        ''' From here on the P-suffixed properties expose the p_ fields. SymbolP is separate from
        ''' Symbol, so one row can carry two different symbols for the same strike and expiry.
        ''' </summary>
        Public Property SymbolP As String
            Get
                Return p_symbol
            End Get
            Set(value As String)
                p_symbol = value
            End Set
        End Property

        Public Property LastP As Double?
            Get
                Return p_last
            End Get
            Set(value As Double?)
                p_last = value
            End Set
        End Property

        Public Property ChangeP As Double?
            Get
                Return p_change
            End Get
            Set(value As Double?)
                p_change = value
            End Set
        End Property

        Public Property VolP As Double?
            Get
                Return p_vol
            End Get
            Set(value As Double?)
                p_vol = value
            End Set
        End Property

        Public Property BidP As Double?
            Get
                Return p_bid
            End Get
            Set(value As Double?)
                p_bid = value
            End Set
        End Property

        Public Property AskP As Double?
            Get
                Return p_ask
            End Get
            Set(value As Double?)
                p_ask = value
            End Set
        End Property

        Public Property OpenIntP As Double?
            Get
                Return p_openInt
            End Get
            Set(value As Double?)
                p_openInt = value
            End Set
        End Property

        Public Property ContractHighP As Double?
            Get
                Return p_contractHigh
            End Get
            Set(value As Double?)
                p_contractHigh = value
            End Set
        End Property

        Public Property ContractLowP As Double?
            Get
                Return p_contractLow
            End Get
            Set(value As Double?)
                p_contractLow = value
            End Set
        End Property

        Public Property DeltaP As Double?
            Get
                Return p_delta
            End Get
            Set(value As Double?)
                p_delta = value
            End Set
        End Property

        Public Property GammaP As Double?
            Get
                Return p_gamma
            End Get
            Set(value As Double?)
                p_gamma = value
            End Set
        End Property

        Public Property ThetaP As Double?
            Get
                Return p_theta
            End Get
            Set(value As Double?)
                p_theta = value
            End Set
        End Property

        Public Property RhoP As Double?
            Get
                Return p_rho
            End Get
            Set(value As Double?)
                p_rho = value
            End Set
        End Property

        Public Property VegaP As Double?
            Get
                Return p_vega
            End Get
            Set(value As Double?)
                p_vega = value
            End Set
        End Property

        Public Property ImpliedVolatalityP As Double?
            Get
                Return p_impvol
            End Get
            Set(value As Double?)
                p_impvol = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The explicit values pin the underlying integers to 0 and 1, so code that stores or compares
    ''' the enum as an integer is unaffected if members are reordered. Neither QuotesList nor
    ''' QuotesGroupList refers to this enum.
    ''' </summary>
    Public Enum CallPutType
        called = 0
        Put = 1
    End Enum

    ''' <summary>
    ''' Groups quote rows under one expiry string. The group's ExpiryDate is independent of each
    ''' row's ExpiryDate, and nothing here keeps them equal or checks that a row belongs to the
    ''' group.
    ''' </summary>
    Public Class QuotesGroupList
        Private c_expiryDate As String
        ''' <summary>
        ''' Starts as Nothing. A caller must assign a list through QuotationList before adding rows,
        ''' or calling Add on the getter's result throws NullReferenceException.
        ''' </summary>
        Private c_quoteslist As List(Of QuotesList)

        Public Property ExpiryDate As String
            Get
                Return c_expiryDate
            End Get
            Set(value As String)
                c_expiryDate = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored list reference itself, so changes made through it are seen
        ''' by every holder of the group. The setter replaces that reference outright.
        ''' </summary>
        Public Property QuotationList As List(Of QuotesList)
            Get
                Return c_quoteslist
            End Get
            Set(value As List(Of QuotesList))
                c_quoteslist = value
            End Set
        End Property
    End Class

End Class
