Partial Public Class AddinModule
  Inherits AddinExpress.MSO.ADXAddinModule
  
  <System.Diagnostics.DebuggerStepThrough()>  _
  Private Sub InitializeComponentPart7()
    Me.AdxRibbonMenu27.Controls.Add(Me.sl_qm)
    Me.AdxRibbonMenu27.Controls.Add(Me.sl_bc)
    Me.AdxRibbonMenu27.Controls.Add(Me.Bloomberg)
    Me.AdxRibbonMenu27.Controls.Add(Me.CNBC)
    Me.AdxRibbonMenu27.Controls.Add(Me.GoogleFinance)
    Me.AdxRibbonMenu27.Controls.Add(Me.NASDAQ)
    Me.AdxRibbonMenu27.Controls.Add(Me.OtcMarkets)
    Me.AdxRibbonMenu27.Controls.Add(Me.TheStreet)
    Me.AdxRibbonMenu27.Controls.Add(Me.YahooFinance)
    Me.AdxRibbonMenu27.Id = "adxRibbonMenu_3090a1c823464e31a94a0e90eff66b9a"
    Me.AdxRibbonMenu27.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonMenu27.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.sl_qm.Caption = "Quotemedia"
    Me.sl_qm.Id = "adxRibbonButton_5204d70e295447ebac8e8388961f8bd2"
    Me.sl_qm.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.sl_qm.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.sl_bc.Caption = "Barchart"
    Me.sl_bc.Id = "adxRibbonButton_b2f4a6a06f0f49dd9c8d2ec00b2fef4b"
    Me.sl_bc.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.sl_bc.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.Bloomberg.Caption = "Bloomberg"
    Me.Bloomberg.Id = "adxRibbonButton_51865d7722794dd2bf8afe2b8b88e76b"
    Me.Bloomberg.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.Bloomberg.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.CNBC.Caption = "CNBC"
    Me.CNBC.Id = "adxRibbonButton_a369e0f7e3464409828ceb5e62fd9398"
    Me.CNBC.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.CNBC.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.GoogleFinance.Caption = "Google Finance"
    Me.GoogleFinance.Id = "adxRibbonButton_0c213a4a816d4224984960f7ad7156c4"
    Me.GoogleFinance.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.GoogleFinance.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.NASDAQ.Caption = "NASDAQ"
    Me.NASDAQ.Id = "adxRibbonButton_77be4c5cbd0640d5bdb020ab880e3216"
    Me.NASDAQ.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.NASDAQ.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.OtcMarkets.Caption = "OTC Markets"
    Me.OtcMarkets.Id = "adxRibbonButton_4e77bf09e32644b191c14391731cd869"
    Me.OtcMarkets.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.OtcMarkets.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.TheStreet.Caption = "The Street"
    Me.TheStreet.Id = "adxRibbonButton_ae536ffb425b48b2adbebbbaec0fcd41"
    Me.TheStreet.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TheStreet.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.YahooFinance.Caption = "Yahoo Finance"
    Me.YahooFinance.Id = "adxRibbonButton_4f63688572e942e88394ff66fa5d4b84"
    Me.YahooFinance.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.YahooFinance.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton243.Caption = "Alerts"
    Me.AdxRibbonButton243.Id = "adxRibbonButton_0fe478dad2a345d28253f76a7350aaed"
    Me.AdxRibbonButton243.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton243.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonGroup5.Controls.Add(Me.mxlsSearchAndHelp)
    Me.AdxRibbonGroup5.Controls.Add(Me.mxlsChatGpt)
    Me.AdxRibbonGroup5.Id = "adxRibbonGroup_3ffd102aba124c358d1a0193b32d4909"
    Me.AdxRibbonGroup5.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer))
    Me.AdxRibbonGroup5.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.mxlsSearchAndHelp.Caption = "Functions Help"
    Me.mxlsSearchAndHelp.Id = "adxRibbonButton_65165d83a3b34673b28cdf4b76410dd6"
    Me.mxlsSearchAndHelp.ImageMso = "FunctionsLogicalInsertGallery"
    Me.mxlsSearchAndHelp.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.mxlsSearchAndHelp.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.mxlsSearchAndHelp.ScreenTip = "Search functions, FAQs, Server Status"
    Me.mxlsSearchAndHelp.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.mxlsChatGpt.Caption = "AI"
    Me.mxlsChatGpt.Glyph = Global.NorriRia.My.Resources.Resources.ai32x32
    Me.mxlsChatGpt.Id = "adxRibbonButton_02533c88c8db46d799e5a1f9bfa4ebee"
    Me.mxlsChatGpt.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.mxlsChatGpt.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.mxlsChatGpt.ScreenTip = "Use NorriRia data in ChatGPT, Claude and other AI assistants through the Market" & _ 
    "XLS MCP server"
    Me.mxlsChatGpt.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.AdxRibbonGroup12.Controls.Add(Me.AdxRibbonBtnClearCache)
    Me.AdxRibbonGroup12.Id = "adxRibbonGroup_acd01e8b698d4fd2a5b174310f9a6ec7"
    Me.AdxRibbonGroup12.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonGroup12.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonBtnClearCache.Caption = "Clear Cache"
    Me.AdxRibbonBtnClearCache.Id = "adxRibbonButton_750fceaa1a7e40408de2bbfa2c4b0633"
    Me.AdxRibbonBtnClearCache.ImageMso = "ClearAll"
    Me.AdxRibbonBtnClearCache.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonBtnClearCache.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonBtnClearCache.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.AdxRibbonGroup8.Controls.Add(Me.AdxRibbonSplitButton13)
    Me.AdxRibbonGroup8.Id = "adxRibbonGroup_00a72b3dcf554c54819525024aa496a7"
    Me.AdxRibbonGroup8.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonGroup8.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonSplitButton13.Caption = "Settings/Help"
    Me.AdxRibbonSplitButton13.Controls.Add(Me.AdxRibbonMenu13)
    Me.AdxRibbonSplitButton13.Glyph = Global.NorriRia.My.Resources.Resources.M_Icon641
    Me.AdxRibbonSplitButton13.Id = "adxRibbonSplitButton_a2c9f8d902bb4dbab2f1a552450d435d"
    Me.AdxRibbonSplitButton13.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonSplitButton13.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonSplitButton13.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.AdxRibbonMenu13.Caption = "AdxRibbonMenu13"
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonButton16)
    Me.AdxRibbonMenu13.Controls.Add(Me.btLicense_OnClick)
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonButton2)
    Me.AdxRibbonMenu13.Controls.Add(Me.btHelp_OnClick)
    Me.AdxRibbonMenu13.Controls.Add(Me.btnvideotutorials)
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonButton173)
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonButton_Download_Function_List)
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonButton194)
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonBtnSystemStatus)
    Me.AdxRibbonMenu13.Controls.Add(Me.AdxRibbonButton192)
    Me.AdxRibbonMenu13.Id = "adxRibbonMenu_bc2e16a86f37470eb3f0a3f454d56d35"
    Me.AdxRibbonMenu13.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonMenu13.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton16.Caption = "Apply License"
    Me.AdxRibbonButton16.Id = "adxRibbonButton_7df9eb44d4d44f85a4cb097f08109ba2"
    Me.AdxRibbonButton16.ImageMso = "TableSharePointListsModifyColumnsAndSettings"
    Me.AdxRibbonButton16.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton16.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.btLicense_OnClick.Caption = "License Information"
    Me.btLicense_OnClick.Id = "adxRibbonButton_fe859d51975d4f75a95eff43c3dbc498"
    Me.btLicense_OnClick.ImageMso = "TableSharePointListsModifyColumnsAndSettings"
    Me.btLicense_OnClick.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.btLicense_OnClick.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.btLicense_OnClick.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.AdxRibbonButton2.Caption = "Settings"
    Me.AdxRibbonButton2.Id = "adxRibbonButton_ffa2c593988c4810a0bd5b445a78a142"
    Me.AdxRibbonButton2.ImageMso = "ControlsGallery"
    Me.AdxRibbonButton2.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton2.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.btHelp_OnClick.Caption = "Knowledgebase (Help)"
    Me.btHelp_OnClick.Id = "adxRibbonButton_8d63daec95cb4633838aa65d29c75b33"
    Me.btHelp_OnClick.ImageMso = "FunctionsLogicalInsertGallery"
    Me.btHelp_OnClick.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.btHelp_OnClick.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.btHelp_OnClick.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.btnvideotutorials.Caption = "Video Tutorials"
    Me.btnvideotutorials.Id = "adxRibbonButton_9d9e4ca69aad4eda92cb0f5f82b9b5a1"
    Me.btnvideotutorials.ImageMso = "ToolboxVideo"
    Me.btnvideotutorials.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.btnvideotutorials.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton173.Caption = "Function Reference (Help)"
    Me.AdxRibbonButton173.Id = "adxRibbonButton_86787cb5cd8941569d01d9f5a5f2b9c2"
    Me.AdxRibbonButton173.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton173.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton173.Visible = false
    Me.AdxRibbonButton_Download_Function_List.Caption = "Download function list"
    Me.AdxRibbonButton_Download_Function_List.Id = "adxRibbonButton_a8337f0e245d49ecb3091dcf499b3503"
    Me.AdxRibbonButton_Download_Function_List.ImageMso = "MicrosoftExcel"
    Me.AdxRibbonButton_Download_Function_List.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton_Download_Function_List.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton194.Caption = "Search Functions"
    Me.AdxRibbonButton194.Id = "adxRibbonButton_f9046bc883534ad0b013ab243f4cd441"
    Me.AdxRibbonButton194.ImageMso = "ViewVisualBasicCode"
    Me.AdxRibbonButton194.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton194.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton194.Visible = false
    Me.AdxRibbonBtnSystemStatus.Caption = "System Status"
    Me.AdxRibbonBtnSystemStatus.Id = "adxRibbonButton_944cdb10ca1c4e55be37465eac4d448e"
    Me.AdxRibbonBtnSystemStatus.ImageMso = "PersonaStatusOnline"
    Me.AdxRibbonBtnSystemStatus.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonBtnSystemStatus.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton192.Caption = "Contact Us"
    Me.AdxRibbonButton192.Id = "adxRibbonButton_fadd3a1202784f76b91a6a6fee79a06f"
    Me.AdxRibbonButton192.ImageMso = "ForwardContact"
    Me.AdxRibbonButton192.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton192.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonGroup11.Controls.Add(Me.AdxRibbonButton242)
    Me.AdxRibbonGroup11.Id = "adxRibbonGroup_f68099b32b4b4307879e16c9c819e5ef"
    Me.AdxRibbonGroup11.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonGroup11.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonGroup11.Visible = false
    Me.AdxRibbonButton242.Caption = "Refer Others"
    Me.AdxRibbonButton242.Id = "adxRibbonButton_bdcf53e8e7454f8bbaf0c3a6fa3e3938"
    Me.AdxRibbonButton242.ImageMso = "GroupAttendeesMeetingSent"
    Me.AdxRibbonButton242.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AdxRibbonButton242.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonButton242.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonXControlSizeLarge
    Me.AdxRibbonButton242.Visible = false
    Me.AutoRefresh1Timer.Interval = 60000
    Me.AutoRefresh5Timer.Interval = 300000
    Me.AdxExcelTaskPanesManager1.Items.Add(Me.AdxExcelTaskPanesCollectionItemChatGpt)
    Me.AdxExcelTaskPanesManager1.SetOwner(Me)
    Me.AdxExcelTaskPanesCollectionItemChatGpt.AllowedDropPositions = CType((((AddinExpress.XL.ADXExcelAllowedDropPositions.Top Or AddinExpress.XL.ADXExcelAllowedDropPositions.Bottom) _
                Or AddinExpress.XL.ADXExcelAllowedDropPositions.Left) _
                Or AddinExpress.XL.ADXExcelAllowedDropPositions.Right),AddinExpress.XL.ADXExcelAllowedDropPositions)
    Me.AdxExcelTaskPanesCollectionItemChatGpt.AlwaysShowHeader = true
    Me.AdxExcelTaskPanesCollectionItemChatGpt.CloseButton = true
    Me.AdxExcelTaskPanesCollectionItemChatGpt.DefaultRegionState = CType(2,AddinExpress.XL.ADXRegionState)
    Me.AdxExcelTaskPanesCollectionItemChatGpt.IsDragDropAllowed = true
    Me.AdxExcelTaskPanesCollectionItemChatGpt.IsMinimizedStateAllowed = false
    Me.AdxExcelTaskPanesCollectionItemChatGpt.Position = AddinExpress.XL.ADXExcelTaskPanePosition.Right
    Me.AdxExcelTaskPanesCollectionItemChatGpt.RegionBorder = AddinExpress.XL.ADXRegionBorderStyle.None
    Me.AdxExcelTaskPanesCollectionItemChatGpt.TaskPaneClassName = "NorriRia.ChatgptTaskPane"
    Me.AdxRibbonTab2.Caption = "MarketRia"
    Me.AdxRibbonTab2.Id = "adxRibbonTab_83365c9d01b4422e8349a1ed0ac84c23"
    Me.AdxRibbonTab2.Ribbons = CType(524288,AddinExpress.MSO.ADXRibbons)
    Me.AdxRibbonTab2.Visible = false
    CType(Me.AdxContextMenu1,AddinExpress.MSO.ADXCommandBar).CommandBarTag = "388de8b2-bc01-43f4-afe9-8dfa8168f02b"
    Me.AdxContextMenu1.SupportedApps = CType(0,AddinExpress.MSO.ADXOfficeHostApp)
    CType(Me.AdxContextMenu1,AddinExpress.MSO.ADXCommandBar).Temporary = true
    CType(Me.AdxContextMenu1,AddinExpress.MSO.ADXCommandBar).UpdateCounter = 5
    Me.AddinName = "NorriRia"
    Me.SupportedApps = CType(1,AddinExpress.MSO.ADXOfficeHostApp)
  End Sub
End Class
