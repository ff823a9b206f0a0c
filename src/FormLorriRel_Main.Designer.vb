Partial Class FormLorriRel_Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '이 프로시저를 수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLorriRel_Main))
        Me.imageCollection_Small = New DevExpress.Utils.ImageCollection(Me.components)
        Me.imageCollection_Large = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.SB_Copyright = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_PORT = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_TotalCards = New DevExpress.XtraBars.BarButtonItem()
        Me.SB_Buffer = New DevExpress.XtraBars.BarButtonItem()
        Me.SB_Color = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_ZoomFactor = New DevExpress.XtraBars.BarStaticItem()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.iNew = New DevExpress.XtraBars.BarButtonItem()
        Me.iOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.iSave = New DevExpress.XtraBars.BarButtonItem()
        Me.iUndo = New DevExpress.XtraBars.BarButtonItem()
        Me.iCut = New DevExpress.XtraBars.BarButtonItem()
        Me.iCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.iPaste = New DevExpress.XtraBars.BarButtonItem()
        Me.iRemove = New DevExpress.XtraBars.BarButtonItem()
        Me.iPort = New DevExpress.XtraBars.BarButtonItem()
        Me.iDown = New DevExpress.XtraBars.BarButtonItem()
        Me.BiLang = New DevExpress.XtraBars.BarStaticItem()
        Me.iZoomIn = New DevExpress.XtraBars.BarButtonItem()
        Me.iZoomOut = New DevExpress.XtraBars.BarButtonItem()
        Me.iZoom100 = New DevExpress.XtraBars.BarButtonItem()
        Me.iExit = New DevExpress.XtraBars.BarButtonItem()
        Me.iSaveAs = New DevExpress.XtraBars.BarButtonItem()
        Me.iPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.iRedo = New DevExpress.XtraBars.BarButtonItem()
        Me.iConvert = New DevExpress.XtraBars.BarButtonItem()
        Me.iLanrolia = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.iHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage_Main = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup_File = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Edit = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Set = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Zoom = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup_Exit = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ClientPanel = New DevExpress.XtraEditors.PanelControl()
        Me.view = New MindFusion.Diagramming.WinForms.DiagramView()
        Me.Diagram = New MindFusion.Diagramming.Diagram()
        Me.DockManager_TalteniaCard = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.panelContainer2 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel_Basic = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ControlContainer1 = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.NavBar_BasicCards = New DevExpress.XtraNavBar.NavBarControl()
        Me.gBasicGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.bOn = New DevExpress.XtraNavBar.NavBarItem()
        Me.bOff = New DevExpress.XtraNavBar.NavBarItem()
        Me.bIn = New DevExpress.XtraNavBar.NavBarItem()
        Me.bDelay = New DevExpress.XtraNavBar.NavBarItem()
        Me.bFor = New DevExpress.XtraNavBar.NavBarItem()
        Me.bGo = New DevExpress.XtraNavBar.NavBarItem()
        Me.bBack = New DevExpress.XtraNavBar.NavBarItem()
        Me.bStop = New DevExpress.XtraNavBar.NavBarItem()
        Me.bLeft = New DevExpress.XtraNavBar.NavBarItem()
        Me.bRight = New DevExpress.XtraNavBar.NavBarItem()
        Me.bCW = New DevExpress.XtraNavBar.NavBarItem()
        Me.bCCW = New DevExpress.XtraNavBar.NavBarItem()
        Me.bDCStop = New DevExpress.XtraNavBar.NavBarItem()
        Me.bLabel = New DevExpress.XtraNavBar.NavBarItem()
        Me.bGoto = New DevExpress.XtraNavBar.NavBarItem()
        Me.bIf = New DevExpress.XtraNavBar.NavBarItem()
        Me.ImageCollection_Icon = New DevExpress.Utils.ImageCollection(Me.components)
        Me.DockPanel_Card = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.NavBar_AllCards = New DevExpress.XtraNavBar.NavBarControl()
        Me.gFlow = New DevExpress.XtraNavBar.NavBarGroup()
        Me.cStart = New DevExpress.XtraNavBar.NavBarItem()
        Me.cEnd = New DevExpress.XtraNavBar.NavBarItem()
        Me.cDelay = New DevExpress.XtraNavBar.NavBarItem()
        Me.cDelay100 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cLabel = New DevExpress.XtraNavBar.NavBarItem()
        Me.cGoto = New DevExpress.XtraNavBar.NavBarItem()
        Me.cIf = New DevExpress.XtraNavBar.NavBarItem()
        Me.cElse = New DevExpress.XtraNavBar.NavBarItem()
        Me.cEndIf = New DevExpress.XtraNavBar.NavBarItem()
        Me.cFor = New DevExpress.XtraNavBar.NavBarItem()
        Me.cNext = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSet = New DevExpress.XtraNavBar.NavBarItem()
        Me.cRnd = New DevExpress.XtraNavBar.NavBarItem()
        Me.cOver = New DevExpress.XtraNavBar.NavBarItem()
        Me.cUnder = New DevExpress.XtraNavBar.NavBarItem()
        Me.cOR = New DevExpress.XtraNavBar.NavBarItem()
        Me.gControl = New DevExpress.XtraNavBar.NavBarGroup()
        Me.cOn = New DevExpress.XtraNavBar.NavBarItem()
        Me.cOff = New DevExpress.XtraNavBar.NavBarItem()
        Me.cIn = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSwitch = New DevExpress.XtraNavBar.NavBarItem()
        Me.cIR = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSignal = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSound = New DevExpress.XtraNavBar.NavBarItem()
        Me.gMotor = New DevExpress.XtraNavBar.NavBarGroup()
        Me.cCW = New DevExpress.XtraNavBar.NavBarItem()
        Me.cCCW = New DevExpress.XtraNavBar.NavBarItem()
        Me.cDCStop = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSpeed0 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSpeed1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cServo1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cServo2 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cServo3 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cStep1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cStep2 = New DevExpress.XtraNavBar.NavBarItem()
        Me.cStep3 = New DevExpress.XtraNavBar.NavBarItem()
        Me.gRobot = New DevExpress.XtraNavBar.NavBarGroup()
        Me.cGo = New DevExpress.XtraNavBar.NavBarItem()
        Me.cBack = New DevExpress.XtraNavBar.NavBarItem()
        Me.cLeft = New DevExpress.XtraNavBar.NavBarItem()
        Me.cRight = New DevExpress.XtraNavBar.NavBarItem()
        Me.cStop = New DevExpress.XtraNavBar.NavBarItem()
        Me.cSpeed = New DevExpress.XtraNavBar.NavBarItem()
        Me.gRemote = New DevExpress.XtraNavBar.NavBarGroup()
        Me.cID = New DevExpress.XtraNavBar.NavBarItem()
        Me.cReceive = New DevExpress.XtraNavBar.NavBarItem()
        Me.cRemote = New DevExpress.XtraNavBar.NavBarItem()
        Me.cEndRemote = New DevExpress.XtraNavBar.NavBarItem()
        Me.DefaultLookAndFeel_TalteniaCard = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.ImageCollection_Card = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sfd = New System.Windows.Forms.SaveFileDialog()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.panelContainer1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.bEndIf = New DevExpress.XtraNavBar.NavBarItem()
        CType(Me.imageCollection_Small, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageCollection_Large, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.DockManager_TalteniaCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelContainer2.SuspendLayout()
        Me.DockPanel_Basic.SuspendLayout()
        Me.ControlContainer1.SuspendLayout()
        CType(Me.NavBar_BasicCards, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel_Card.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.NavBar_AllCards, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection_Card, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imageCollection_Small
        '
        Me.imageCollection_Small.ImageStream = CType(resources.GetObject("imageCollection_Small.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imageCollection_Small.Images.SetKeyName(29, "FindNextHS.png")
        Me.imageCollection_Small.Images.SetKeyName(30, "run-build-install.png")
        Me.imageCollection_Small.Images.SetKeyName(31, "run-build-2.png")
        Me.imageCollection_Small.Images.SetKeyName(32, "go-down-7.png")
        Me.imageCollection_Small.Images.SetKeyName(33, "format-font-size-less.png")
        Me.imageCollection_Small.Images.SetKeyName(34, "format-font-size-more.png")
        Me.imageCollection_Small.Images.SetKeyName(35, "format-text-bold-2.png")
        Me.imageCollection_Small.Images.SetKeyName(36, "emblem-notice.png")
        Me.imageCollection_Small.Images.SetKeyName(37, "emblem-mounted.png")
        Me.imageCollection_Small.Images.SetKeyName(38, "document-open-2.png")
        Me.imageCollection_Small.Images.SetKeyName(39, "chip_16x16.png")
        Me.imageCollection_Small.Images.SetKeyName(40, "DeleteRed.png")
        Me.imageCollection_Small.Images.SetKeyName(41, "translation.png")
        Me.imageCollection_Small.Images.SetKeyName(42, "web.png")
        '
        'imageCollection_Large
        '
        resources.ApplyResources(Me.imageCollection_Large, "imageCollection_Large")
        Me.imageCollection_Large.ImageStream = CType(resources.GetObject("imageCollection_Large.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imageCollection_Large.Images.SetKeyName(10, "041_Sort_32x42_72.png")
        Me.imageCollection_Large.Images.SetKeyName(11, "007_PrintView_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(12, "037_Colorize_32x42_72.png")
        Me.imageCollection_Large.Images.SetKeyName(13, "041_Sort_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(14, "042b_AddCategory_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(15, "077_AddFile_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(16, "112_RefreshArrow_Blue_32x32.png")
        Me.imageCollection_Large.Images.SetKeyName(17, "112_RefreshArrow_Green_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(18, "125_FullView_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(19, "157_GetPermission_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(20, "305_Close_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(21, "327_Options_32x32_72.png")
        Me.imageCollection_Large.Images.SetKeyName(22, "browse.png")
        Me.imageCollection_Large.Images.SetKeyName(23, "paste_32x32.png")
        Me.imageCollection_Large.Images.SetKeyName(24, "replace_folder.png")
        Me.imageCollection_Large.Images.SetKeyName(25, "run-build-2.png")
        Me.imageCollection_Large.Images.SetKeyName(26, "go-down-7.png")
        Me.imageCollection_Large.Images.SetKeyName(27, "run-build-install.png")
        Me.imageCollection_Large.Images.SetKeyName(28, "format-font-size-less.png")
        Me.imageCollection_Large.Images.SetKeyName(29, "format-font-size-more.png")
        Me.imageCollection_Large.Images.SetKeyName(30, "format-text-bold-2.png")
        Me.imageCollection_Large.Images.SetKeyName(31, "emblem-notice.png")
        Me.imageCollection_Large.Images.SetKeyName(32, "emblem-mounted.png")
        Me.imageCollection_Large.Images.SetKeyName(33, "Zoom-In-32.png")
        Me.imageCollection_Large.Images.SetKeyName(34, "Zoom-Out-32.png")
        Me.imageCollection_Large.Images.SetKeyName(35, "Zoom-Original-32.png")
        Me.imageCollection_Large.Images.SetKeyName(36, "exit.png")
        Me.imageCollection_Large.Images.SetKeyName(37, "chip_32x32.png")
        Me.imageCollection_Large.Images.SetKeyName(38, "Undo.png")
        Me.imageCollection_Large.Images.SetKeyName(39, "Redo.png")
        Me.imageCollection_Large.Images.SetKeyName(40, "USB.png")
        Me.imageCollection_Large.Images.SetKeyName(41, "Help.png")
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.SB_Copyright)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItem1)
        Me.RibbonStatusBar.ItemLinks.Add(Me.SB_PORT)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItem2)
        Me.RibbonStatusBar.ItemLinks.Add(Me.SB_TotalCards)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItem2)
        Me.RibbonStatusBar.ItemLinks.Add(Me.SB_Buffer)
        Me.RibbonStatusBar.ItemLinks.Add(Me.SB_Color)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItem4)
        Me.RibbonStatusBar.ItemLinks.Add(Me.SB_ZoomFactor)
        resources.ApplyResources(Me.RibbonStatusBar, "RibbonStatusBar")
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        '
        'SB_Copyright
        '
        resources.ApplyResources(Me.SB_Copyright, "SB_Copyright")
        Me.SB_Copyright.Id = 17
        Me.SB_Copyright.Name = "SB_Copyright"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Id = 19
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'SB_PORT
        '
        resources.ApplyResources(Me.SB_PORT, "SB_PORT")
        Me.SB_PORT.Id = 18
        Me.SB_PORT.Name = "SB_PORT"
        Me.SB_PORT.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Id = 20
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'SB_TotalCards
        '
        resources.ApplyResources(Me.SB_TotalCards, "SB_TotalCards")
        Me.SB_TotalCards.Id = 21
        Me.SB_TotalCards.Name = "SB_TotalCards"
        '
        'SB_Buffer
        '
        resources.ApplyResources(Me.SB_Buffer, "SB_Buffer")
        Me.SB_Buffer.Id = 33
        Me.SB_Buffer.Name = "SB_Buffer"
        '
        'SB_Color
        '
        Me.SB_Color.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.SB_Color, "SB_Color")
        Me.SB_Color.Id = 29
        Me.SB_Color.Name = "SB_Color"
        '
        'BarStaticItem4
        '
        Me.BarStaticItem4.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarStaticItem4.Id = 31
        Me.BarStaticItem4.Name = "BarStaticItem4"
        Me.BarStaticItem4.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'SB_ZoomFactor
        '
        Me.SB_ZoomFactor.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.SB_ZoomFactor, "SB_ZoomFactor")
        Me.SB_ZoomFactor.Id = 22
        Me.SB_ZoomFactor.Name = "SB_ZoomFactor"
        Me.SB_ZoomFactor.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'RibbonControl
        '
        Me.RibbonControl.AllowMinimizeRibbon = False
        resources.ApplyResources(Me.RibbonControl, "RibbonControl")
        '
        '
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.ExpandCollapseItem.Name = ""
        Me.RibbonControl.Images = Me.imageCollection_Small
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.iNew, Me.iOpen, Me.iSave, Me.iUndo, Me.iCut, Me.iCopy, Me.iPaste, Me.iRemove, Me.iPort, Me.iDown, Me.BiLang, Me.iZoomIn, Me.iZoomOut, Me.iZoom100, Me.iExit, Me.SB_Copyright, Me.SB_PORT, Me.BarStaticItem1, Me.BarStaticItem2, Me.SB_TotalCards, Me.SB_ZoomFactor, Me.iSaveAs, Me.iPrint, Me.iRedo, Me.iConvert, Me.iLanrolia, Me.BarStaticItem3, Me.SB_Color, Me.BarStaticItem4, Me.iHelp, Me.SB_Buffer})
        Me.RibbonControl.LargeImages = Me.imageCollection_Large
        Me.RibbonControl.MaxItemId = 34
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.PageHeaderItemLinks.Add(Me.BiLang)
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage_Main})
        Me.RibbonControl.SetPopupContextMenu(Me.RibbonControl, Me.PopupMenu1)
        Me.RibbonControl.SelectedPage = Me.RibbonPage_Main
        Me.RibbonControl.ShowCategoryInCaption = False
        Me.RibbonControl.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.RibbonControl.ShowToolbarCustomizeItem = False
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        Me.RibbonControl.Toolbar.ItemLinks.Add(Me.iLanrolia)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Above
        '
        'iNew
        '
        resources.ApplyResources(Me.iNew, "iNew")
        Me.iNew.Id = 0
        Me.iNew.ImageIndex = 6
        Me.iNew.LargeImageIndex = 0
        Me.iNew.Name = "iNew"
        Me.iNew.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iOpen
        '
        resources.ApplyResources(Me.iOpen, "iOpen")
        Me.iOpen.Id = 1
        Me.iOpen.ImageIndex = 7
        Me.iOpen.LargeImageIndex = 9
        Me.iOpen.Name = "iOpen"
        '
        'iSave
        '
        resources.ApplyResources(Me.iSave, "iSave")
        Me.iSave.Id = 2
        Me.iSave.ImageIndex = 10
        Me.iSave.LargeImageIndex = 7
        Me.iSave.Name = "iSave"
        '
        'iUndo
        '
        resources.ApplyResources(Me.iUndo, "iUndo")
        Me.iUndo.Id = 5
        Me.iUndo.ImageIndex = 11
        Me.iUndo.LargeImageIndex = 5
        Me.iUndo.Name = "iUndo"
        Me.iUndo.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iCut
        '
        resources.ApplyResources(Me.iCut, "iCut")
        Me.iCut.Id = 6
        Me.iCut.ImageIndex = 2
        Me.iCut.Name = "iCut"
        Me.iCut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'iCopy
        '
        resources.ApplyResources(Me.iCopy, "iCopy")
        Me.iCopy.Id = 7
        Me.iCopy.ImageIndex = 1
        Me.iCopy.Name = "iCopy"
        Me.iCopy.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'iPaste
        '
        resources.ApplyResources(Me.iPaste, "iPaste")
        Me.iPaste.Id = 8
        Me.iPaste.ImageIndex = 8
        Me.iPaste.LargeImageIndex = 3
        Me.iPaste.Name = "iPaste"
        Me.iPaste.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'iRemove
        '
        resources.ApplyResources(Me.iRemove, "iRemove")
        Me.iRemove.Id = 9
        Me.iRemove.ImageIndex = 40
        Me.iRemove.Name = "iRemove"
        Me.iRemove.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'iPort
        '
        resources.ApplyResources(Me.iPort, "iPort")
        Me.iPort.Id = 10
        Me.iPort.ImageIndex = 37
        Me.iPort.LargeImageIndex = 40
        Me.iPort.Name = "iPort"
        Me.iPort.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iDown
        '
        resources.ApplyResources(Me.iDown, "iDown")
        Me.iDown.Id = 11
        Me.iDown.ImageIndex = 39
        Me.iDown.LargeImageIndex = 37
        Me.iDown.Name = "iDown"
        Me.iDown.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BiLang
        '
        resources.ApplyResources(Me.BiLang, "BiLang")
        Me.BiLang.Id = 12
        Me.BiLang.Name = "BiLang"
        Me.BiLang.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'iZoomIn
        '
        resources.ApplyResources(Me.iZoomIn, "iZoomIn")
        Me.iZoomIn.Id = 13
        Me.iZoomIn.LargeImageIndex = 33
        Me.iZoomIn.Name = "iZoomIn"
        Me.iZoomIn.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iZoomOut
        '
        resources.ApplyResources(Me.iZoomOut, "iZoomOut")
        Me.iZoomOut.Id = 14
        Me.iZoomOut.LargeImageIndex = 34
        Me.iZoomOut.Name = "iZoomOut"
        Me.iZoomOut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iZoom100
        '
        resources.ApplyResources(Me.iZoom100, "iZoom100")
        Me.iZoom100.Id = 15
        Me.iZoom100.LargeImageIndex = 35
        Me.iZoom100.Name = "iZoom100"
        Me.iZoom100.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iExit
        '
        resources.ApplyResources(Me.iExit, "iExit")
        Me.iExit.Id = 16
        Me.iExit.LargeImageIndex = 36
        Me.iExit.Name = "iExit"
        Me.iExit.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'iSaveAs
        '
        resources.ApplyResources(Me.iSaveAs, "iSaveAs")
        Me.iSaveAs.Id = 23
        Me.iSaveAs.ImageIndex = 21
        Me.iSaveAs.LargeImageIndex = 2
        Me.iSaveAs.Name = "iSaveAs"
        '
        'iPrint
        '
        resources.ApplyResources(Me.iPrint, "iPrint")
        Me.iPrint.Id = 24
        Me.iPrint.ImageIndex = 9
        Me.iPrint.LargeImageIndex = 6
        Me.iPrint.Name = "iPrint"
        '
        'iRedo
        '
        resources.ApplyResources(Me.iRedo, "iRedo")
        Me.iRedo.Id = 25
        Me.iRedo.ImageIndex = 23
        Me.iRedo.LargeImageIndex = 39
        Me.iRedo.Name = "iRedo"
        Me.iRedo.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'iConvert
        '
        resources.ApplyResources(Me.iConvert, "iConvert")
        Me.iConvert.Id = 26
        Me.iConvert.ImageIndex = 41
        Me.iConvert.Name = "iConvert"
        '
        'iLanrolia
        '
        resources.ApplyResources(Me.iLanrolia, "iLanrolia")
        Me.iLanrolia.Id = 27
        Me.iLanrolia.ImageIndex = 42
        Me.iLanrolia.Name = "iLanrolia"
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Id = 28
        Me.BarStaticItem3.Name = "BarStaticItem3"
        Me.BarStaticItem3.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'iHelp
        '
        resources.ApplyResources(Me.iHelp, "iHelp")
        Me.iHelp.Id = 32
        Me.iHelp.LargeImageIndex = 41
        Me.iHelp.Name = "iHelp"
        Me.iHelp.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'RibbonPage_Main
        '
        Me.RibbonPage_Main.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup_File, Me.RibbonPageGroup_Edit, Me.RibbonPageGroup_Set, Me.RibbonPageGroup_Zoom, Me.RibbonPageGroup_Exit})
        Me.RibbonPage_Main.Name = "RibbonPage_Main"
        resources.ApplyResources(Me.RibbonPage_Main, "RibbonPage_Main")
        '
        'RibbonPageGroup_File
        '
        Me.RibbonPageGroup_File.AllowMinimize = False
        Me.RibbonPageGroup_File.AllowTextClipping = False
        Me.RibbonPageGroup_File.ItemLinks.Add(Me.iNew)
        Me.RibbonPageGroup_File.ItemLinks.Add(Me.iOpen)
        Me.RibbonPageGroup_File.ItemLinks.Add(Me.iSave)
        Me.RibbonPageGroup_File.ItemLinks.Add(Me.iSaveAs)
        Me.RibbonPageGroup_File.ItemLinks.Add(Me.iPrint)
        Me.RibbonPageGroup_File.Name = "RibbonPageGroup_File"
        Me.RibbonPageGroup_File.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup_File, "RibbonPageGroup_File")
        '
        'RibbonPageGroup_Edit
        '
        Me.RibbonPageGroup_Edit.AllowMinimize = False
        Me.RibbonPageGroup_Edit.AllowTextClipping = False
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iUndo)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iRedo)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iCut)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iCopy)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iPaste)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iRemove)
        Me.RibbonPageGroup_Edit.ItemLinks.Add(Me.iConvert)
        Me.RibbonPageGroup_Edit.Name = "RibbonPageGroup_Edit"
        Me.RibbonPageGroup_Edit.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup_Edit, "RibbonPageGroup_Edit")
        '
        'RibbonPageGroup_Set
        '
        Me.RibbonPageGroup_Set.AllowMinimize = False
        Me.RibbonPageGroup_Set.AllowTextClipping = False
        Me.RibbonPageGroup_Set.ItemLinks.Add(Me.iPort)
        Me.RibbonPageGroup_Set.ItemLinks.Add(Me.iDown)
        Me.RibbonPageGroup_Set.Name = "RibbonPageGroup_Set"
        Me.RibbonPageGroup_Set.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup_Set, "RibbonPageGroup_Set")
        '
        'RibbonPageGroup_Zoom
        '
        Me.RibbonPageGroup_Zoom.AllowMinimize = False
        Me.RibbonPageGroup_Zoom.AllowTextClipping = False
        Me.RibbonPageGroup_Zoom.ItemLinks.Add(Me.iZoomIn)
        Me.RibbonPageGroup_Zoom.ItemLinks.Add(Me.iZoomOut)
        Me.RibbonPageGroup_Zoom.ItemLinks.Add(Me.iZoom100)
        Me.RibbonPageGroup_Zoom.Name = "RibbonPageGroup_Zoom"
        Me.RibbonPageGroup_Zoom.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup_Zoom, "RibbonPageGroup_Zoom")
        '
        'RibbonPageGroup_Exit
        '
        Me.RibbonPageGroup_Exit.AllowMinimize = False
        Me.RibbonPageGroup_Exit.AllowTextClipping = False
        Me.RibbonPageGroup_Exit.ItemLinks.Add(Me.iHelp)
        Me.RibbonPageGroup_Exit.ItemLinks.Add(Me.iExit)
        Me.RibbonPageGroup_Exit.Name = "RibbonPageGroup_Exit"
        Me.RibbonPageGroup_Exit.ShowCaptionButton = False
        resources.ApplyResources(Me.RibbonPageGroup_Exit, "RibbonPageGroup_Exit")
        '
        'PopupMenu1
        '
        Me.PopupMenu1.Name = "PopupMenu1"
        Me.PopupMenu1.Ribbon = Me.RibbonControl
        '
        'ClientPanel
        '
        Me.ClientPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ClientPanel.Controls.Add(Me.view)
        resources.ApplyResources(Me.ClientPanel, "ClientPanel")
        Me.ClientPanel.Name = "ClientPanel"
        '
        'view
        '
        Me.view.AllowDrop = True
        Me.view.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.view.Behavior = CType(0, MindFusion.Diagramming.Behavior)
        Me.view.ControlHandlesStyle = CType(0, MindFusion.Diagramming.HandlesStyle)
        Me.view.ControlMouseAction = CType(1, MindFusion.Diagramming.ControlMouseAction)
        Me.view.DelKeyAction = MindFusion.Diagramming.DelKeyAction.DeleteSelectedItems
        Me.view.Diagram = Me.Diagram
        resources.ApplyResources(Me.view, "view")
        Me.view.MiddleButtonActions = MindFusion.Diagramming.MouseButtonActions.None
        Me.view.ModificationStart = CType(0, MindFusion.Diagramming.ModificationStart)
        Me.view.Name = "view"
        Me.view.RightButtonActions = CType(2, MindFusion.Diagramming.MouseButtonActions)
        Me.view.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
        '
        'Diagram
        '
        Me.Diagram.ActiveItemHandlesColor = System.Drawing.Color.Yellow
        Me.Diagram.AdjustmentHandlesSize = 8!
        Me.Diagram.AllowLinksRepeat = False
        Me.Diagram.AllowSelfLoops = False
        Me.Diagram.AllowUnanchoredLinks = False
        Me.Diagram.AutoResize = MindFusion.Diagramming.AutoResize.None
        Me.Diagram.Bounds = CType(resources.GetObject("Diagram.Bounds"), System.Drawing.RectangleF)
        Me.Diagram.DisabledHandlesColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.Diagram, "Diagram")
        Me.Diagram.GridColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Diagram.GridOffsetX = 0!
        Me.Diagram.GridOffsetY = 0!
        Me.Diagram.GridSizeX = 10!
        Me.Diagram.GridSizeY = 10!
        Me.Diagram.LinkBaseShape = CType(3, MindFusion.Diagramming.ArrowHead)
        Me.Diagram.LinkBaseShapeSize = 4!
        Me.Diagram.LinkCascadeOrientation = MindFusion.Diagramming.Orientation.Vertical
        Me.Diagram.LinkEndsMovable = False
        Me.Diagram.LinkHeadShape = MindFusion.Diagramming.ArrowHead.None
        Me.Diagram.LinkSegments = CType(2, Short)
        Me.Diagram.LinksRetainForm = True
        Me.Diagram.LinksSnapToBorders = True
        Me.Diagram.LinkStyle = MindFusion.Diagramming.LinkStyle.Cascading
        Me.Diagram.MeasureUnit = System.Drawing.GraphicsUnit.Pixel
        Me.Diagram.RoutingOptions.Anchoring = MindFusion.Diagramming.Anchoring.Keep
        Me.Diagram.RoutingOptions.CrossingCost = CType(1, Byte)
        Me.Diagram.RoutingOptions.DontOptimizeLongRoutes = True
        Me.Diagram.RoutingOptions.EndOrientation = MindFusion.Diagramming.Orientation.Vertical
        Me.Diagram.RoutingOptions.GridSize = 5!
        Me.Diagram.RoutingOptions.LengthCost = CType(1, Byte)
        Me.Diagram.RoutingOptions.NodeVicinityCost = CType(1, Byte)
        Me.Diagram.RoutingOptions.NodeVicinitySize = 5!
        Me.Diagram.RoutingOptions.StartOrientation = MindFusion.Diagramming.Orientation.Vertical
        Me.Diagram.ShadowColor = System.Drawing.Color.Black
        Me.Diagram.ShadowOffsetX = 0!
        Me.Diagram.ShadowOffsetY = 0!
        Me.Diagram.ShadowsStyle = MindFusion.Diagramming.ShadowsStyle.None
        Me.Diagram.ShowGrid = True
        Me.Diagram.SnapToAnchor = MindFusion.Diagramming.SnapToAnchor.OnCreateOrModify
        '
        'DockManager_TalteniaCard
        '
        Me.DockManager_TalteniaCard.DockingOptions.CloseActiveTabOnly = False
        Me.DockManager_TalteniaCard.DockingOptions.FloatOnDblClick = False
        Me.DockManager_TalteniaCard.DockingOptions.ShowAutoHideButton = False
        Me.DockManager_TalteniaCard.DockingOptions.ShowCloseButton = False
        Me.DockManager_TalteniaCard.DockingOptions.ShowMaximizeButton = False
        Me.DockManager_TalteniaCard.DockMode = DevExpress.XtraBars.Docking.Helpers.DockMode.Standard
        Me.DockManager_TalteniaCard.Form = Me
        Me.DockManager_TalteniaCard.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.panelContainer2})
        Me.DockManager_TalteniaCard.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'panelContainer2
        '
        Me.panelContainer2.ActiveChild = Me.DockPanel_Basic
        Me.panelContainer2.Appearance.BackColor = CType(resources.GetObject("panelContainer2.Appearance.BackColor"), System.Drawing.Color)
        Me.panelContainer2.Appearance.Options.UseBackColor = True
        Me.panelContainer2.Controls.Add(Me.DockPanel_Basic)
        Me.panelContainer2.Controls.Add(Me.DockPanel_Card)
        Me.panelContainer2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.panelContainer2.FloatVertical = True
        Me.panelContainer2.ID = New System.Guid("d7f529c9-c5dd-466b-bbb9-e05e07b5811d")
        resources.ApplyResources(Me.panelContainer2, "panelContainer2")
        Me.panelContainer2.Name = "panelContainer2"
        Me.panelContainer2.Options.AllowDockBottom = False
        Me.panelContainer2.Options.AllowDockRight = False
        Me.panelContainer2.Options.AllowDockTop = False
        Me.panelContainer2.Options.AllowFloating = False
        Me.panelContainer2.Options.FloatOnDblClick = False
        Me.panelContainer2.Options.ShowAutoHideButton = False
        Me.panelContainer2.Options.ShowCloseButton = False
        Me.panelContainer2.Options.ShowMaximizeButton = False
        Me.panelContainer2.OriginalSize = New System.Drawing.Size(126, 200)
        Me.panelContainer2.Tabbed = True
        '
        'DockPanel_Basic
        '
        Me.DockPanel_Basic.Appearance.BackColor = CType(resources.GetObject("DockPanel_Basic.Appearance.BackColor"), System.Drawing.Color)
        Me.DockPanel_Basic.Appearance.Options.UseBackColor = True
        Me.DockPanel_Basic.Controls.Add(Me.ControlContainer1)
        Me.DockPanel_Basic.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanel_Basic.ID = New System.Guid("fafee3fd-33a6-4d87-88c4-cdb0b340688a")
        resources.ApplyResources(Me.DockPanel_Basic, "DockPanel_Basic")
        Me.DockPanel_Basic.Name = "DockPanel_Basic"
        Me.DockPanel_Basic.Options.AllowDockBottom = False
        Me.DockPanel_Basic.Options.AllowDockLeft = False
        Me.DockPanel_Basic.Options.AllowDockRight = False
        Me.DockPanel_Basic.Options.AllowDockTop = False
        Me.DockPanel_Basic.Options.AllowFloating = False
        Me.DockPanel_Basic.Options.FloatOnDblClick = False
        Me.DockPanel_Basic.Options.ShowAutoHideButton = False
        Me.DockPanel_Basic.Options.ShowCloseButton = False
        Me.DockPanel_Basic.Options.ShowMaximizeButton = False
        Me.DockPanel_Basic.OriginalSize = New System.Drawing.Size(120, 423)
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Controls.Add(Me.NavBar_BasicCards)
        resources.ApplyResources(Me.ControlContainer1, "ControlContainer1")
        Me.ControlContainer1.Name = "ControlContainer1"
        '
        'NavBar_BasicCards
        '
        Me.NavBar_BasicCards.ActiveGroup = Me.gBasicGroup
        Me.NavBar_BasicCards.AllowDrop = False
        Me.NavBar_BasicCards.ContentButtonHint = Nothing
        resources.ApplyResources(Me.NavBar_BasicCards, "NavBar_BasicCards")
        Me.NavBar_BasicCards.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.gBasicGroup})
        Me.NavBar_BasicCards.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.bOn, Me.bOff, Me.bIn, Me.bDelay, Me.bLabel, Me.bGoto, Me.bIf, Me.bFor, Me.bGo, Me.bBack, Me.bLeft, Me.bRight, Me.bCW, Me.bCCW, Me.bDCStop, Me.bStop})
        Me.NavBar_BasicCards.Name = "NavBar_BasicCards"
        Me.NavBar_BasicCards.NavigationPaneOverflowPanelUseSmallImages = False
        Me.NavBar_BasicCards.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.NavBar_BasicCards.OptionsNavPane.ShowExpandButton = False
        Me.NavBar_BasicCards.OptionsNavPane.ShowOverflowPanel = False
        Me.NavBar_BasicCards.OptionsNavPane.ShowSplitter = False
        Me.NavBar_BasicCards.SmallImages = Me.ImageCollection_Icon
        Me.NavBar_BasicCards.View = New DevExpress.XtraNavBar.ViewInfo.StandardSkinNavigationPaneViewInfoRegistrator("Black")
        '
        'gBasicGroup
        '
        resources.ApplyResources(Me.gBasicGroup, "gBasicGroup")
        Me.gBasicGroup.Expanded = True
        Me.gBasicGroup.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.bOn), New DevExpress.XtraNavBar.NavBarItemLink(Me.bOff), New DevExpress.XtraNavBar.NavBarItemLink(Me.bIn), New DevExpress.XtraNavBar.NavBarItemLink(Me.bDelay), New DevExpress.XtraNavBar.NavBarItemLink(Me.bFor), New DevExpress.XtraNavBar.NavBarItemLink(Me.bGo), New DevExpress.XtraNavBar.NavBarItemLink(Me.bBack), New DevExpress.XtraNavBar.NavBarItemLink(Me.bStop), New DevExpress.XtraNavBar.NavBarItemLink(Me.bLeft), New DevExpress.XtraNavBar.NavBarItemLink(Me.bRight), New DevExpress.XtraNavBar.NavBarItemLink(Me.bCW), New DevExpress.XtraNavBar.NavBarItemLink(Me.bCCW), New DevExpress.XtraNavBar.NavBarItemLink(Me.bDCStop), New DevExpress.XtraNavBar.NavBarItemLink(Me.bLabel), New DevExpress.XtraNavBar.NavBarItemLink(Me.bGoto), New DevExpress.XtraNavBar.NavBarItemLink(Me.bIf)})
        Me.gBasicGroup.Name = "gBasicGroup"
        Me.gBasicGroup.TopVisibleLinkIndex = 2
        '
        'bOn
        '
        resources.ApplyResources(Me.bOn, "bOn")
        Me.bOn.Name = "bOn"
        '
        'bOff
        '
        resources.ApplyResources(Me.bOff, "bOff")
        Me.bOff.Name = "bOff"
        '
        'bIn
        '
        resources.ApplyResources(Me.bIn, "bIn")
        Me.bIn.Name = "bIn"
        '
        'bDelay
        '
        resources.ApplyResources(Me.bDelay, "bDelay")
        Me.bDelay.Name = "bDelay"
        '
        'bFor
        '
        resources.ApplyResources(Me.bFor, "bFor")
        Me.bFor.Name = "bFor"
        '
        'bGo
        '
        resources.ApplyResources(Me.bGo, "bGo")
        Me.bGo.Name = "bGo"
        '
        'bBack
        '
        resources.ApplyResources(Me.bBack, "bBack")
        Me.bBack.Name = "bBack"
        '
        'bStop
        '
        resources.ApplyResources(Me.bStop, "bStop")
        Me.bStop.Name = "bStop"
        '
        'bLeft
        '
        resources.ApplyResources(Me.bLeft, "bLeft")
        Me.bLeft.Name = "bLeft"
        '
        'bRight
        '
        resources.ApplyResources(Me.bRight, "bRight")
        Me.bRight.Name = "bRight"
        '
        'bCW
        '
        resources.ApplyResources(Me.bCW, "bCW")
        Me.bCW.Name = "bCW"
        '
        'bCCW
        '
        resources.ApplyResources(Me.bCCW, "bCCW")
        Me.bCCW.Name = "bCCW"
        '
        'bDCStop
        '
        resources.ApplyResources(Me.bDCStop, "bDCStop")
        Me.bDCStop.Name = "bDCStop"
        '
        'bLabel
        '
        resources.ApplyResources(Me.bLabel, "bLabel")
        Me.bLabel.Name = "bLabel"
        '
        'bGoto
        '
        resources.ApplyResources(Me.bGoto, "bGoto")
        Me.bGoto.Name = "bGoto"
        '
        'bIf
        '
        resources.ApplyResources(Me.bIf, "bIf")
        Me.bIf.Name = "bIf"
        '
        'ImageCollection_Icon
        '
        Me.ImageCollection_Icon.ImageStream = CType(resources.GetObject("ImageCollection_Icon.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection_Icon.Images.SetKeyName(0, "icon_blue.png")
        Me.ImageCollection_Icon.Images.SetKeyName(1, "icon_gray.png")
        Me.ImageCollection_Icon.Images.SetKeyName(2, "icon_green.png")
        Me.ImageCollection_Icon.Images.SetKeyName(3, "icon_red.png")
        Me.ImageCollection_Icon.Images.SetKeyName(4, "icon_sky.png")
        Me.ImageCollection_Icon.Images.SetKeyName(5, "icon_violet.png")
        Me.ImageCollection_Icon.Images.SetKeyName(6, "icon_yellow.png")
        '
        'DockPanel_Card
        '
        Me.DockPanel_Card.Appearance.BackColor = CType(resources.GetObject("DockPanel_Card.Appearance.BackColor"), System.Drawing.Color)
        Me.DockPanel_Card.Appearance.Options.UseBackColor = True
        Me.DockPanel_Card.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel_Card.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanel_Card.FloatVertical = True
        Me.DockPanel_Card.ID = New System.Guid("9670e345-64bc-4148-9426-56dab203ad12")
        resources.ApplyResources(Me.DockPanel_Card, "DockPanel_Card")
        Me.DockPanel_Card.Name = "DockPanel_Card"
        Me.DockPanel_Card.Options.AllowDockBottom = False
        Me.DockPanel_Card.Options.AllowDockLeft = False
        Me.DockPanel_Card.Options.AllowDockRight = False
        Me.DockPanel_Card.Options.AllowDockTop = False
        Me.DockPanel_Card.Options.AllowFloating = False
        Me.DockPanel_Card.Options.FloatOnDblClick = False
        Me.DockPanel_Card.Options.ShowAutoHideButton = False
        Me.DockPanel_Card.Options.ShowCloseButton = False
        Me.DockPanel_Card.Options.ShowMaximizeButton = False
        Me.DockPanel_Card.OriginalSize = New System.Drawing.Size(120, 423)
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.NavBar_AllCards)
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'NavBar_AllCards
        '
        Me.NavBar_AllCards.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.NavBar_AllCards.ActiveGroup = Me.gFlow
        Me.NavBar_AllCards.AllowDrop = False
        Me.NavBar_AllCards.ContentButtonHint = Nothing
        resources.ApplyResources(Me.NavBar_AllCards, "NavBar_AllCards")
        Me.NavBar_AllCards.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.gFlow, Me.gControl, Me.gMotor, Me.gRobot, Me.gRemote})
        Me.NavBar_AllCards.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.cStart, Me.cEnd, Me.cOn, Me.cOff, Me.cIn, Me.cDelay, Me.cLabel, Me.cGoto, Me.cIf, Me.cElse, Me.cEndIf, Me.cFor, Me.cNext, Me.cSwitch, Me.cIR, Me.cSignal, Me.cGo, Me.cBack, Me.cLeft, Me.cRight, Me.cStop, Me.cCW, Me.cCCW, Me.cDCStop, Me.cSpeed, Me.cSpeed0, Me.cSpeed1, Me.cDelay100, Me.cSet, Me.cServo1, Me.cServo2, Me.cServo3, Me.cStep1, Me.cStep2, Me.cStep3, Me.cSound, Me.cReceive, Me.cID, Me.cRemote, Me.cEndRemote, Me.cRnd, Me.cOver, Me.cUnder, Me.cOR})
        Me.NavBar_AllCards.Name = "NavBar_AllCards"
        Me.NavBar_AllCards.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth1"), Integer)
        Me.NavBar_AllCards.OptionsNavPane.ShowExpandButton = False
        Me.NavBar_AllCards.OptionsNavPane.ShowOverflowPanel = False
        Me.NavBar_AllCards.SmallImages = Me.ImageCollection_Icon
        Me.NavBar_AllCards.View = New DevExpress.XtraNavBar.ViewInfo.StandardSkinNavigationPaneViewInfoRegistrator("Black")
        '
        'gFlow
        '
        resources.ApplyResources(Me.gFlow, "gFlow")
        Me.gFlow.Expanded = True
        Me.gFlow.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.cStart), New DevExpress.XtraNavBar.NavBarItemLink(Me.cEnd), New DevExpress.XtraNavBar.NavBarItemLink(Me.cDelay), New DevExpress.XtraNavBar.NavBarItemLink(Me.cDelay100), New DevExpress.XtraNavBar.NavBarItemLink(Me.cLabel), New DevExpress.XtraNavBar.NavBarItemLink(Me.cGoto), New DevExpress.XtraNavBar.NavBarItemLink(Me.cIf), New DevExpress.XtraNavBar.NavBarItemLink(Me.cElse), New DevExpress.XtraNavBar.NavBarItemLink(Me.cEndIf), New DevExpress.XtraNavBar.NavBarItemLink(Me.cFor), New DevExpress.XtraNavBar.NavBarItemLink(Me.cNext), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSet), New DevExpress.XtraNavBar.NavBarItemLink(Me.cRnd), New DevExpress.XtraNavBar.NavBarItemLink(Me.cOver), New DevExpress.XtraNavBar.NavBarItemLink(Me.cUnder), New DevExpress.XtraNavBar.NavBarItemLink(Me.cOR)})
        Me.gFlow.Name = "gFlow"
        '
        'cStart
        '
        resources.ApplyResources(Me.cStart, "cStart")
        Me.cStart.Name = "cStart"
        '
        'cEnd
        '
        resources.ApplyResources(Me.cEnd, "cEnd")
        Me.cEnd.Name = "cEnd"
        '
        'cDelay
        '
        resources.ApplyResources(Me.cDelay, "cDelay")
        Me.cDelay.Name = "cDelay"
        '
        'cDelay100
        '
        resources.ApplyResources(Me.cDelay100, "cDelay100")
        Me.cDelay100.Name = "cDelay100"
        '
        'cLabel
        '
        resources.ApplyResources(Me.cLabel, "cLabel")
        Me.cLabel.Name = "cLabel"
        '
        'cGoto
        '
        resources.ApplyResources(Me.cGoto, "cGoto")
        Me.cGoto.Name = "cGoto"
        '
        'cIf
        '
        resources.ApplyResources(Me.cIf, "cIf")
        Me.cIf.Name = "cIf"
        '
        'cElse
        '
        resources.ApplyResources(Me.cElse, "cElse")
        Me.cElse.Name = "cElse"
        '
        'cEndIf
        '
        resources.ApplyResources(Me.cEndIf, "cEndIf")
        Me.cEndIf.Name = "cEndIf"
        '
        'cFor
        '
        resources.ApplyResources(Me.cFor, "cFor")
        Me.cFor.Name = "cFor"
        '
        'cNext
        '
        resources.ApplyResources(Me.cNext, "cNext")
        Me.cNext.Name = "cNext"
        '
        'cSet
        '
        resources.ApplyResources(Me.cSet, "cSet")
        Me.cSet.Name = "cSet"
        '
        'cRnd
        '
        resources.ApplyResources(Me.cRnd, "cRnd")
        Me.cRnd.Name = "cRnd"
        '
        'cOver
        '
        resources.ApplyResources(Me.cOver, "cOver")
        Me.cOver.Name = "cOver"
        '
        'cUnder
        '
        resources.ApplyResources(Me.cUnder, "cUnder")
        Me.cUnder.Name = "cUnder"
        '
        'cOR
        '
        resources.ApplyResources(Me.cOR, "cOR")
        Me.cOR.Name = "cOR"
        '
        'gControl
        '
        resources.ApplyResources(Me.gControl, "gControl")
        Me.gControl.DragDropFlags = DevExpress.XtraNavBar.NavBarDragDrop.AllowDrag
        Me.gControl.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.cOn), New DevExpress.XtraNavBar.NavBarItemLink(Me.cOff), New DevExpress.XtraNavBar.NavBarItemLink(Me.cIn), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSwitch), New DevExpress.XtraNavBar.NavBarItemLink(Me.cIR), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSignal), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSound)})
        Me.gControl.Name = "gControl"
        '
        'cOn
        '
        resources.ApplyResources(Me.cOn, "cOn")
        Me.cOn.Name = "cOn"
        '
        'cOff
        '
        resources.ApplyResources(Me.cOff, "cOff")
        Me.cOff.Name = "cOff"
        '
        'cIn
        '
        resources.ApplyResources(Me.cIn, "cIn")
        Me.cIn.Name = "cIn"
        '
        'cSwitch
        '
        resources.ApplyResources(Me.cSwitch, "cSwitch")
        Me.cSwitch.Name = "cSwitch"
        '
        'cIR
        '
        resources.ApplyResources(Me.cIR, "cIR")
        Me.cIR.Name = "cIR"
        '
        'cSignal
        '
        resources.ApplyResources(Me.cSignal, "cSignal")
        Me.cSignal.Name = "cSignal"
        '
        'cSound
        '
        resources.ApplyResources(Me.cSound, "cSound")
        Me.cSound.Name = "cSound"
        '
        'gMotor
        '
        resources.ApplyResources(Me.gMotor, "gMotor")
        Me.gMotor.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.cCW), New DevExpress.XtraNavBar.NavBarItemLink(Me.cCCW), New DevExpress.XtraNavBar.NavBarItemLink(Me.cDCStop), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSpeed0), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSpeed1), New DevExpress.XtraNavBar.NavBarItemLink(Me.cServo1), New DevExpress.XtraNavBar.NavBarItemLink(Me.cServo2), New DevExpress.XtraNavBar.NavBarItemLink(Me.cServo3), New DevExpress.XtraNavBar.NavBarItemLink(Me.cStep1), New DevExpress.XtraNavBar.NavBarItemLink(Me.cStep2), New DevExpress.XtraNavBar.NavBarItemLink(Me.cStep3)})
        Me.gMotor.Name = "gMotor"
        Me.gMotor.TopVisibleLinkIndex = 2
        '
        'cCW
        '
        resources.ApplyResources(Me.cCW, "cCW")
        Me.cCW.Name = "cCW"
        '
        'cCCW
        '
        resources.ApplyResources(Me.cCCW, "cCCW")
        Me.cCCW.Name = "cCCW"
        '
        'cDCStop
        '
        resources.ApplyResources(Me.cDCStop, "cDCStop")
        Me.cDCStop.Name = "cDCStop"
        '
        'cSpeed0
        '
        resources.ApplyResources(Me.cSpeed0, "cSpeed0")
        Me.cSpeed0.Name = "cSpeed0"
        '
        'cSpeed1
        '
        resources.ApplyResources(Me.cSpeed1, "cSpeed1")
        Me.cSpeed1.Name = "cSpeed1"
        '
        'cServo1
        '
        resources.ApplyResources(Me.cServo1, "cServo1")
        Me.cServo1.Name = "cServo1"
        '
        'cServo2
        '
        resources.ApplyResources(Me.cServo2, "cServo2")
        Me.cServo2.Name = "cServo2"
        '
        'cServo3
        '
        resources.ApplyResources(Me.cServo3, "cServo3")
        Me.cServo3.Name = "cServo3"
        '
        'cStep1
        '
        resources.ApplyResources(Me.cStep1, "cStep1")
        Me.cStep1.Name = "cStep1"
        '
        'cStep2
        '
        resources.ApplyResources(Me.cStep2, "cStep2")
        Me.cStep2.Name = "cStep2"
        '
        'cStep3
        '
        resources.ApplyResources(Me.cStep3, "cStep3")
        Me.cStep3.Name = "cStep3"
        '
        'gRobot
        '
        resources.ApplyResources(Me.gRobot, "gRobot")
        Me.gRobot.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.cGo), New DevExpress.XtraNavBar.NavBarItemLink(Me.cBack), New DevExpress.XtraNavBar.NavBarItemLink(Me.cLeft), New DevExpress.XtraNavBar.NavBarItemLink(Me.cRight), New DevExpress.XtraNavBar.NavBarItemLink(Me.cStop), New DevExpress.XtraNavBar.NavBarItemLink(Me.cSpeed)})
        Me.gRobot.Name = "gRobot"
        '
        'cGo
        '
        resources.ApplyResources(Me.cGo, "cGo")
        Me.cGo.Name = "cGo"
        '
        'cBack
        '
        resources.ApplyResources(Me.cBack, "cBack")
        Me.cBack.Name = "cBack"
        '
        'cLeft
        '
        resources.ApplyResources(Me.cLeft, "cLeft")
        Me.cLeft.Name = "cLeft"
        '
        'cRight
        '
        resources.ApplyResources(Me.cRight, "cRight")
        Me.cRight.Name = "cRight"
        '
        'cStop
        '
        resources.ApplyResources(Me.cStop, "cStop")
        Me.cStop.Name = "cStop"
        '
        'cSpeed
        '
        resources.ApplyResources(Me.cSpeed, "cSpeed")
        Me.cSpeed.Name = "cSpeed"
        '
        'gRemote
        '
        resources.ApplyResources(Me.gRemote, "gRemote")
        Me.gRemote.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.cID), New DevExpress.XtraNavBar.NavBarItemLink(Me.cReceive), New DevExpress.XtraNavBar.NavBarItemLink(Me.cRemote), New DevExpress.XtraNavBar.NavBarItemLink(Me.cEndRemote)})
        Me.gRemote.Name = "gRemote"
        '
        'cID
        '
        resources.ApplyResources(Me.cID, "cID")
        Me.cID.Name = "cID"
        '
        'cReceive
        '
        resources.ApplyResources(Me.cReceive, "cReceive")
        Me.cReceive.Name = "cReceive"
        '
        'cRemote
        '
        resources.ApplyResources(Me.cRemote, "cRemote")
        Me.cRemote.Name = "cRemote"
        '
        'cEndRemote
        '
        resources.ApplyResources(Me.cEndRemote, "cEndRemote")
        Me.cEndRemote.Name = "cEndRemote"
        '
        'DefaultLookAndFeel_TalteniaCard
        '
        Me.DefaultLookAndFeel_TalteniaCard.LookAndFeel.SkinName = "Black"
        '
        'ImageCollection_Card
        '
        resources.ApplyResources(Me.ImageCollection_Card, "ImageCollection_Card")
        Me.ImageCollection_Card.ImageStream = CType(resources.GetObject("ImageCollection_Card.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection_Card.Images.SetKeyName(0, "card_blue.png")
        Me.ImageCollection_Card.Images.SetKeyName(1, "card_gray.png")
        Me.ImageCollection_Card.Images.SetKeyName(2, "card_green.png")
        Me.ImageCollection_Card.Images.SetKeyName(3, "card_red.png")
        Me.ImageCollection_Card.Images.SetKeyName(4, "card_sky.png")
        Me.ImageCollection_Card.Images.SetKeyName(5, "card_violet.png")
        Me.ImageCollection_Card.Images.SetKeyName(6, "card_yellow.png")
        '
        'sfd
        '
        resources.ApplyResources(Me.sfd, "sfd")
        '
        'ofd
        '
        Me.ofd.FileName = "OpenFileDialog1"
        '
        'panelContainer1
        '
        Me.panelContainer1.Appearance.BackColor = CType(resources.GetObject("panelContainer1.Appearance.BackColor"), System.Drawing.Color)
        Me.panelContainer1.Appearance.Options.UseBackColor = True
        Me.panelContainer1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.panelContainer1.FloatVertical = True
        Me.panelContainer1.ID = New System.Guid("5b424209-24cb-4d94-a0ae-0f8c973b101a")
        resources.ApplyResources(Me.panelContainer1, "panelContainer1")
        Me.panelContainer1.Name = "panelContainer1"
        Me.panelContainer1.Options.AllowDockBottom = False
        Me.panelContainer1.Options.AllowDockRight = False
        Me.panelContainer1.Options.AllowDockTop = False
        Me.panelContainer1.Options.AllowFloating = False
        Me.panelContainer1.Options.FloatOnDblClick = False
        Me.panelContainer1.Options.ShowAutoHideButton = False
        Me.panelContainer1.Options.ShowCloseButton = False
        Me.panelContainer1.Options.ShowMaximizeButton = False
        Me.panelContainer1.OriginalSize = New System.Drawing.Size(127, 325)
        '
        'bEndIf
        '
        resources.ApplyResources(Me.bEndIf, "bEndIf")
        Me.bEndIf.Name = "bEndIf"
        '
        'FormLorriRel_Main
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ClientPanel)
        Me.Controls.Add(Me.panelContainer2)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.KeyPreview = True
        Me.Name = "FormLorriRel_Main"
        Me.Ribbon = Me.RibbonControl
        Me.StatusBar = Me.RibbonStatusBar
        CType(Me.imageCollection_Small, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageCollection_Large, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.DockManager_TalteniaCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelContainer2.ResumeLayout(False)
        Me.DockPanel_Basic.ResumeLayout(False)
        Me.ControlContainer1.ResumeLayout(False)
        CType(Me.NavBar_BasicCards, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel_Card.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.NavBar_AllCards, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection_Card, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
