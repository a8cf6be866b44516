Imports System.Globalization
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports NorriRia.Common
Imports ddfplus

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Disposing this container disposes every component added to it. A component created
    ''' outside it must be disposed separately.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LayoutControlItem77 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl12 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GroupControl6 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LayoutControl13 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SimpleButton18 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents SimpleButton19 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton20 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RichTextBox8 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox9 As System.Windows.Forms.RichTextBox
    Friend WithEvents LayoutControlItem66 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup20 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem67 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem68 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem70 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem71 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem72 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem73 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup19 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem74 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' This is a second tab page, distinct from frm_social. Each has its own layout controls,
    ''' so a setting edited on one page does not show on the other.
    ''' </summary>
    Friend WithEvents Social As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SimpleButton17 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton16 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton15 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tb_portfolio_database_path As System.Windows.Forms.TextBox
    Friend WithEvents SimpleButton_ClearCacheFile As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControl6 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents RadioGroup1 As DevExpress.XtraEditors.RadioGroup
    ''' <summary>
    ''' Every item of its layout control must sit under this root group. Removing or replacing
    ''' it drops the whole arrangement of that control.
    ''' </summary>
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleButton_ClearCache As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cbMultiMode As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cbPlaceHeaders As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cbCheckUpdates As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cbUseDefault As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem64 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem65 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem44 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' This item only takes up free space in its group. Removing it lets neighbouring items
    ''' stretch to fill the gap.
    ''' </summary>
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlGroup8 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents OpenAITabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents LayoutControlItem46 As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' This is Private, so only this class sees it. It is read once, from the appSettings key
    ''' NorriRia.DdfHistoryUrl, else the vendor's address below. The string
    ''' carries no query part.
    ''' </summary>
    Private Shared ReadOnly HistoryBaseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.DdfHistoryUrl"), "http://ds01.ddfplus.com/historical/queryeod.ashx")
    ''' <summary>
    ''' This is also read once (key NorriRia.DdfLoginUrl), with no query part. Any parameters must be added by
    ''' the code that builds the request.
    ''' </summary>
    Private Shared ReadOnly LoginBaseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.DdfLoginUrl"), "http://www.ddfplus.com/getdataserver.htx")
    ''' <summary>
    ''' This is a bare host name (key NorriRia.DdfQuoteServer) with no scheme. Code that builds an
    ''' address from it must supply the scheme.
    ''' </summary>
    Private Shared ReadOnly DefaultServer As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.DdfQuoteServer"), "qs01.ddfplus.com")
    ''' <summary>
    ''' This is a single fixed market name. Nothing in this field varies it per symbol, so every
    ''' use in this class sees the same value.
    ''' </summary>
    Private Const MarketName As String = "NASDAQ"

    ''' <summary>
    ''' Unlike the fields around it, this one is not ReadOnly. It can be replaced at any point
    ''' after construction, so readers get whatever value was last stored.
    ''' </summary>
    Private _userName As String
    ''' <summary>
    ''' This field is also writable after construction. It pairs with _userName, and both should
    ''' be updated together so a login never mixes old and new credentials.
    ''' </summary>
    Private _password As String
    ''' <summary>
    ''' This field is not declared WithEvents, so Handles clauses cannot target it. Any event
    ''' wiring must use AddHandler and be undone with RemoveHandler when the instance is
    ''' replaced. The field is Nothing until a client is assigned, so every use needs that state
    ''' already set up.
    ''' </summary>
    Private _ddfClient As Client

    ' Set selected password storage.
    Private ReadOnly _applicationOptions As Global.NorriRia.Common.IApplicationOptions
    ''' <summary>
    ''' The type lives in a NorriRia.Common namespace nested inside NorriRia.Common. The Global.
    ''' prefix starts the lookup at the root namespace, so the enclosing Namespace NorriRia
    ''' cannot redirect it. This field is ReadOnly, so it can only be assigned here or in a
    ''' constructor of this class. Members that run before that assignment see Nothing.
    ''' </summary>
    Private ReadOnly _passwordStorage As Global.NorriRia.Common.NorriRia.Common.CloudStorage.IPasswordStorage
    ''' <summary>
    ''' This combo box is declared after the non-visual fields but is still Friend WithEvents.
    ''' Handles clauses on it follow whatever instance is assigned to the field. A ComboBoxEdit
    ''' can hold typed text that is not in its item list, unless its edit style blocks that.
    ''' Code reading the model name should therefore not assume the value is one of the listed
    ''' items.
    ''' </summary>
    Friend WithEvents gptmodel_text As DevExpress.XtraEditors.ComboBoxEdit
End Class
