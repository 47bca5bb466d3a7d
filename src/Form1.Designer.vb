Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance117 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DateButton1 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton()
        Dim DateButton2 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton()
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance116 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance119 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance121 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance122 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance123 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance124 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance125 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance126 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance127 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab15 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgData = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl14 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgGL = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgwqi = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.dglogic = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgParOutput = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgDataOutput = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl15 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgCIRow = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl16 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgCIInputData = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.WQIDataTab = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage3 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.importPanel = New Infragistics.Win.Misc.UltraPanel()
        Me.impdtrichtxt = New System.Windows.Forms.RichTextBox()
        Me.lblinpErr = New Infragistics.Win.Misc.UltraLabel()
        Me.loadTblDrop = New System.Windows.Forms.ComboBox()
        Me.importdataloadlbl = New Infragistics.Win.Misc.UltraLabel()
        Me.importProgBar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.importfnametxt = New System.Windows.Forms.TextBox()
        Me.ImportBrowseFilebtn = New Infragistics.Win.Misc.UltraButton()
        Me.importlnklbl = New System.Windows.Forms.LinkLabel()
        Me.importlbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.WQIGLTab = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage4 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.glPanel = New Infragistics.Win.Misc.UltraPanel()
        Me.glsc = New System.Windows.Forms.SplitContainer()
        Me.GLselectchk = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.glrichtxt1 = New System.Windows.Forms.RichTextBox()
        Me.ExportUsrGLbtn = New Infragistics.Win.Misc.UltraButton()
        Me.glnametxt = New System.Windows.Forms.TextBox()
        Me.gLlbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.gllnklbl = New System.Windows.Forms.LinkLabel()
        Me.BrowseGLbtn = New Infragistics.Win.Misc.UltraButton()
        Me.glrichtxt = New System.Windows.Forms.RichTextBox()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.pmgroup = New Infragistics.Win.Misc.UltraGroupBox()
        Me.pmsc = New System.Windows.Forms.SplitContainer()
        Me.dgPMAll = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.lblduplicatecheck = New Infragistics.Win.Misc.UltraLabel()
        Me.lblPMWarn = New Infragistics.Win.Misc.UltraLabel()
        Me.dgPM = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pmpanel = New Infragistics.Win.Misc.UltraPanel()
        Me.lblUnmatchedParWarn = New Infragistics.Win.Misc.UltraLabel()
        Me.pmloadtxt = New System.Windows.Forms.TextBox()
        Me.loadPMbtn = New Infragistics.Win.Misc.UltraButton()
        Me.ExpPMBtn = New Infragistics.Win.Misc.UltraButton()
        Me.pmlbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.pmtxt = New System.Windows.Forms.RichTextBox()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.datewarninglbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.datewarninglbl = New Infragistics.Win.Misc.UltraLabel()
        Me.startDtcal = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo()
        Me.enddtcal = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo()
        Me.indperlbl3 = New Infragistics.Win.Misc.UltraLabel()
        Me.indperlbl4 = New Infragistics.Win.Misc.UltraLabel()
        Me.loadIndexdrop = New System.Windows.Forms.ComboBox()
        Me.IndexPeriodOpt = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.indperpanel = New Infragistics.Win.Misc.UltraPanel()
        Me.indperlbl2 = New Infragistics.Win.Misc.UltraLabel()
        Me.indperlbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.WQIResults = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.calcWQIpanel = New Infragistics.Win.Misc.UltraPanel()
        Me.WQIResultsProgbar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.CompWQIbtn = New Infragistics.Win.Misc.UltraButton()
        Me.calcwqilbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.calcwqilbl = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.CITab = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage5 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.CIpanel = New Infragistics.Win.Misc.UltraPanel()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblDetLimSel = New Infragistics.Win.Misc.UltraLabel()
        Me.DetLimitOpt = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.ciprogbar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.CIbtn = New Infragistics.Win.Misc.UltraButton()
        Me.cilbl = New Infragistics.Win.Misc.UltraLabel()
        Me.citxt = New System.Windows.Forms.RichTextBox()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.cssc = New System.Windows.Forms.SplitContainer()
        Me.cursettlbl3 = New Infragistics.Win.Misc.UltraLabel()
        Me.cursettlbl2 = New Infragistics.Win.Misc.UltraLabel()
        Me.dgPMAll1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.cursettlbl4 = New Infragistics.Win.Misc.UltraLabel()
        Me.cursettlbl5 = New Infragistics.Win.Misc.UltraLabel()
        Me.cursettPanel = New Infragistics.Win.Misc.UltraPanel()
        Me.curSettlbl = New Infragistics.Win.Misc.UltraLabel()
        Me.curSettlbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.exportpanel = New Infragistics.Win.Misc.UltraPanel()
        Me.exportlbl1 = New Infragistics.Win.Misc.UltraLabel()
        Me.Exportlbl = New Infragistics.Win.Misc.UltraLabel()
        Me.ExpExcelbtn = New Infragistics.Win.Misc.UltraButton()
        Me.NORTEMEXMenu = New System.Windows.Forms.MenuStrip()
        Me.StepsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectGuidelinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MatchParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectIndexPeriodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculateWQIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculateCIoptionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrenchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsingCalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CIInstallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisclaimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcknowledgementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFDGLSp = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFDPM = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFDExcel = New System.Windows.Forms.SaveFileDialog()
        Me.dgExcel = New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.WQIUTC = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.titlelbl = New Infragistics.Win.Misc.UltraLabel()
        Me.SaveFileDialogCSV = New System.Windows.Forms.SaveFileDialog()
        Me.UltraTabPageControl13.SuspendLayout()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl14.SuspendLayout()
        CType(Me.dgGL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl9.SuspendLayout()
        CType(Me.dgwqi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dglogic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl10.SuspendLayout()
        CType(Me.dgParOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl11.SuspendLayout()
        CType(Me.dgDataOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl15.SuspendLayout()
        CType(Me.dgCIRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl16.SuspendLayout()
        CType(Me.dgCIInputData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl8.SuspendLayout()
        CType(Me.WQIDataTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WQIDataTab.SuspendLayout()
        Me.importPanel.ClientArea.SuspendLayout()
        Me.importPanel.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        CType(Me.WQIGLTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WQIGLTab.SuspendLayout()
        Me.glPanel.ClientArea.SuspendLayout()
        Me.glPanel.SuspendLayout()
        CType(Me.glsc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.glsc.Panel1.SuspendLayout()
        Me.glsc.Panel2.SuspendLayout()
        Me.glsc.SuspendLayout()
        CType(Me.GLselectchk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.pmgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pmgroup.SuspendLayout()
        CType(Me.pmsc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pmsc.Panel1.SuspendLayout()
        Me.pmsc.Panel2.SuspendLayout()
        Me.pmsc.SuspendLayout()
        CType(Me.dgPMAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pmpanel.ClientArea.SuspendLayout()
        Me.pmpanel.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.startDtcal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.enddtcal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndexPeriodOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.indperpanel.ClientArea.SuspendLayout()
        Me.indperpanel.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.WQIResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WQIResults.SuspendLayout()
        Me.calcWQIpanel.ClientArea.SuspendLayout()
        Me.calcWQIpanel.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.CITab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CITab.SuspendLayout()
        Me.CIpanel.ClientArea.SuspendLayout()
        Me.CIpanel.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.DetLimitOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.cssc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cssc.Panel1.SuspendLayout()
        Me.cssc.Panel2.SuspendLayout()
        Me.cssc.SuspendLayout()
        CType(Me.dgPMAll1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cursettPanel.ClientArea.SuspendLayout()
        Me.cursettPanel.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.exportpanel.ClientArea.SuspendLayout()
        Me.exportpanel.SuspendLayout()
        Me.NORTEMEXMenu.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.WQIUTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WQIUTC.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Controls.Add(Me.dgData)
        Me.UltraTabPageControl13.Location = New System.Drawing.Point(1, 26)
        Me.UltraTabPageControl13.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        Me.UltraTabPageControl13.Size = New System.Drawing.Size(857, 665)
        '
        'dgData
        '
        Appearance1.BackColor = System.Drawing.Color.LightGray
        Me.dgData.DisplayLayout.Appearance = Appearance1
        Me.dgData.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.dgData.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgData.Location = New System.Drawing.Point(0, 0)
        Me.dgData.Margin = New System.Windows.Forms.Padding(4)
        Me.dgData.Name = "dgData"
        Me.dgData.Size = New System.Drawing.Size(857, 665)
        Me.dgData.TabIndex = 51
        '
        'UltraTabPageControl14
        '
        Me.UltraTabPageControl14.Controls.Add(Me.dgGL)
        Me.UltraTabPageControl14.Location = New System.Drawing.Point(1, 26)
        Me.UltraTabPageControl14.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabPageControl14.Name = "UltraTabPageControl14"
        Me.UltraTabPageControl14.Size = New System.Drawing.Size(808, 665)
        '
        'dgGL
        '
        Appearance40.BackColor = System.Drawing.Color.LightGray
        Me.dgGL.DisplayLayout.Appearance = Appearance40
        Me.dgGL.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.dgGL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgGL.Location = New System.Drawing.Point(0, 0)
        Me.dgGL.Margin = New System.Windows.Forms.Padding(4)
        Me.dgGL.Name = "dgGL"
        Me.dgGL.Size = New System.Drawing.Size(808, 665)
        Me.dgGL.TabIndex = 39
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.dgwqi)
        Me.UltraTabPageControl9.Controls.Add(Me.dglogic)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(1, 26)
        Me.UltraTabPageControl9.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(940, 665)
        '
        'dgwqi
        '
        Appearance51.BackColor = System.Drawing.Color.LightGray
        Me.dgwqi.DisplayLayout.Appearance = Appearance51
        UltraGridBand1.CardView = True
        Me.dgwqi.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.dgwqi.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgwqi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgwqi.Location = New System.Drawing.Point(0, 0)
        Me.dgwqi.Margin = New System.Windows.Forms.Padding(4)
        Me.dgwqi.Name = "dgwqi"
        Me.dgwqi.Size = New System.Drawing.Size(940, 665)
        Me.dgwqi.TabIndex = 9
        Me.dgwqi.Visible = False
        '
        'dglogic
        '
        Appearance62.BackColor = System.Drawing.Color.White
        Appearance62.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(199, Byte), Integer))
        Appearance62.BackGradientStyle = Infragistics.Win.GradientStyle.BackwardDiagonal
        Me.dglogic.DisplayLayout.Appearance = Appearance62
        Me.dglogic.DisplayLayout.InterBandSpacing = 10
        Me.dglogic.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Appearance73.BackColor = System.Drawing.Color.Transparent
        Me.dglogic.DisplayLayout.Override.CardAreaAppearance = Appearance73
        Appearance84.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(199, Byte), Integer))
        Appearance84.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(131, Byte), Integer))
        Appearance84.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance84.ForeColor = System.Drawing.Color.Black
        Appearance84.TextHAlignAsString = "Left"
        Appearance84.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dglogic.DisplayLayout.Override.HeaderAppearance = Appearance84
        Appearance95.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.dglogic.DisplayLayout.Override.RowAppearance = Appearance95
        Appearance106.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(199, Byte), Integer))
        Appearance106.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(131, Byte), Integer))
        Appearance106.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.dglogic.DisplayLayout.Override.RowSelectorAppearance = Appearance106
        Me.dglogic.DisplayLayout.Override.RowSelectorWidth = 12
        Me.dglogic.DisplayLayout.Override.RowSpacingBefore = 2
        Appearance117.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(131, Byte), Integer))
        Appearance117.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(199, Byte), Integer))
        Appearance117.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance117.ForeColor = System.Drawing.Color.Black
        Me.dglogic.DisplayLayout.Override.SelectedRowAppearance = Appearance117
        Me.dglogic.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.dglogic.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dglogic.Location = New System.Drawing.Point(676, 23)
        Me.dglogic.Margin = New System.Windows.Forms.Padding(4)
        Me.dglogic.Name = "dglogic"
        Me.dglogic.Size = New System.Drawing.Size(133, 271)
        Me.dglogic.TabIndex = 10
        Me.dglogic.Visible = False
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.dgParOutput)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(940, 665)
        '
        'dgParOutput
        '
        Appearance2.BackColor = System.Drawing.Color.LightGray
        Me.dgParOutput.DisplayLayout.Appearance = Appearance2
        Me.dgParOutput.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgParOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgParOutput.Location = New System.Drawing.Point(0, 0)
        Me.dgParOutput.Margin = New System.Windows.Forms.Padding(4)
        Me.dgParOutput.Name = "dgParOutput"
        Me.dgParOutput.Size = New System.Drawing.Size(940, 665)
        Me.dgParOutput.TabIndex = 4
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.dgDataOutput)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(940, 665)
        '
        'dgDataOutput
        '
        Appearance13.BackColor = System.Drawing.Color.LightGray
        Me.dgDataOutput.DisplayLayout.Appearance = Appearance13
        Me.dgDataOutput.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgDataOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDataOutput.Location = New System.Drawing.Point(0, 0)
        Me.dgDataOutput.Margin = New System.Windows.Forms.Padding(4)
        Me.dgDataOutput.Name = "dgDataOutput"
        Me.dgDataOutput.Size = New System.Drawing.Size(940, 665)
        Me.dgDataOutput.TabIndex = 9
        '
        'UltraTabPageControl15
        '
        Me.UltraTabPageControl15.Controls.Add(Me.dgCIRow)
        Me.UltraTabPageControl15.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl15.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabPageControl15.Name = "UltraTabPageControl15"
        Me.UltraTabPageControl15.Size = New System.Drawing.Size(911, 668)
        '
        'dgCIRow
        '
        Appearance24.BackColor = System.Drawing.Color.LightGray
        Appearance24.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Me.dgCIRow.DisplayLayout.Appearance = Appearance24
        Me.dgCIRow.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgCIRow.DisplayLayout.InterBandSpacing = 10
        Me.dgCIRow.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.dgCIRow.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.None
        Appearance33.BackColor = System.Drawing.Color.Transparent
        Me.dgCIRow.DisplayLayout.Override.CardAreaAppearance = Appearance33
        Appearance34.BackColor = System.Drawing.Color.DarkGray
        Appearance34.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance34.FontData.Name = "Tahoma"
        Appearance34.FontData.SizeInPoints = 9.0!
        Appearance34.TextHAlignAsString = "Left"
        Appearance34.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgCIRow.DisplayLayout.Override.HeaderAppearance = Appearance34
        Appearance35.BackColor = System.Drawing.Color.DarkGray
        Appearance35.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance35.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.dgCIRow.DisplayLayout.Override.RowSelectorAppearance = Appearance35
        Me.dgCIRow.DisplayLayout.Override.RowSelectorWidth = 20
        Me.dgCIRow.DisplayLayout.Override.RowSpacingAfter = 1
        Me.dgCIRow.DisplayLayout.Override.RowSpacingBefore = 3
        Me.dgCIRow.DisplayLayout.RowConnectorColor = System.Drawing.Color.LightGray
        Me.dgCIRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgCIRow.Location = New System.Drawing.Point(0, 0)
        Me.dgCIRow.Margin = New System.Windows.Forms.Padding(4)
        Me.dgCIRow.Name = "dgCIRow"
        Me.dgCIRow.Size = New System.Drawing.Size(911, 668)
        Me.dgCIRow.TabIndex = 74
        Me.dgCIRow.Visible = False
        '
        'UltraTabPageControl16
        '
        Me.UltraTabPageControl16.Controls.Add(Me.dgCIInputData)
        Me.UltraTabPageControl16.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl16.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabPageControl16.Name = "UltraTabPageControl16"
        Me.UltraTabPageControl16.Size = New System.Drawing.Size(911, 668)
        '
        'dgCIInputData
        '
        Appearance36.BackColor = System.Drawing.Color.LightGray
        Appearance36.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Me.dgCIInputData.DisplayLayout.Appearance = Appearance36
        Me.dgCIInputData.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgCIInputData.DisplayLayout.InterBandSpacing = 10
        Me.dgCIInputData.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.dgCIInputData.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.None
        Appearance37.BackColor = System.Drawing.Color.Transparent
        Me.dgCIInputData.DisplayLayout.Override.CardAreaAppearance = Appearance37
        Appearance38.BackColor = System.Drawing.Color.DarkGray
        Appearance38.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance38.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance38.FontData.Name = "Tahoma"
        Appearance38.FontData.SizeInPoints = 9.0!
        Appearance38.TextHAlignAsString = "Left"
        Appearance38.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgCIInputData.DisplayLayout.Override.HeaderAppearance = Appearance38
        Appearance39.BackColor = System.Drawing.Color.DarkGray
        Appearance39.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance39.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.dgCIInputData.DisplayLayout.Override.RowSelectorAppearance = Appearance39
        Me.dgCIInputData.DisplayLayout.Override.RowSelectorWidth = 20
        Me.dgCIInputData.DisplayLayout.Override.RowSpacingAfter = 1
        Me.dgCIInputData.DisplayLayout.Override.RowSpacingBefore = 3
        Me.dgCIInputData.DisplayLayout.RowConnectorColor = System.Drawing.Color.LightGray
        Me.dgCIInputData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgCIInputData.Location = New System.Drawing.Point(0, 0)
        Me.dgCIInputData.Margin = New System.Windows.Forms.Padding(4)
        Me.dgCIInputData.Name = "dgCIInputData"
        Me.dgCIInputData.Size = New System.Drawing.Size(911, 668)
        Me.dgCIInputData.TabIndex = 73
        Me.dgCIInputData.Visible = False
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.WQIDataTab)
        Me.UltraTabPageControl8.Controls.Add(Me.importPanel)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(1145, 692)
        '
        'WQIDataTab
        '
        Appearance41.BackColor = System.Drawing.Color.LightGray
        Appearance41.BorderColor = System.Drawing.Color.Transparent
        Appearance41.BorderColor2 = System.Drawing.Color.Transparent
        Me.WQIDataTab.Appearance = Appearance41
        Me.WQIDataTab.Controls.Add(Me.UltraTabSharedControlsPage3)
        Me.WQIDataTab.Controls.Add(Me.UltraTabPageControl13)
        Me.WQIDataTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WQIDataTab.Location = New System.Drawing.Point(286, 0)
        Me.WQIDataTab.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WQIDataTab.Name = "WQIDataTab"
        Appearance42.BackColor = System.Drawing.Color.LightGray
        Me.WQIDataTab.SelectedTabAppearance = Appearance42
        Me.WQIDataTab.SharedControlsPage = Me.UltraTabSharedControlsPage3
        Me.WQIDataTab.ShowButtonSeparators = True
        Me.WQIDataTab.Size = New System.Drawing.Size(859, 692)
        Me.WQIDataTab.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.WQIDataTab.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Appearance43.BackColor = System.Drawing.Color.LightGray
        Appearance43.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance43.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance43.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance43.TextHAlignAsString = "Center"
        Appearance43.TextVAlignAsString = "Middle"
        Me.WQIDataTab.TabHeaderAreaAppearance = Appearance43
        Me.WQIDataTab.TabIndex = 51
        Me.WQIDataTab.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowSizeToFit
        Me.WQIDataTab.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab5.TabPage = Me.UltraTabPageControl13
        UltraTab5.Text = ""
        Me.WQIDataTab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5})
        Me.WQIDataTab.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.WQIDataTab.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage3
        '
        Me.UltraTabSharedControlsPage3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabSharedControlsPage3.Name = "UltraTabSharedControlsPage3"
        Me.UltraTabSharedControlsPage3.Size = New System.Drawing.Size(857, 665)
        '
        'importPanel
        '
        Appearance44.BackColor = System.Drawing.Color.White
        Appearance44.BorderColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.importPanel.Appearance = Appearance44
        Me.importPanel.AutoSize = True
        Me.importPanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'importPanel.ClientArea
        '
        Me.importPanel.ClientArea.Controls.Add(Me.impdtrichtxt)
        Me.importPanel.ClientArea.Controls.Add(Me.lblinpErr)
        Me.importPanel.ClientArea.Controls.Add(Me.loadTblDrop)
        Me.importPanel.ClientArea.Controls.Add(Me.importdataloadlbl)
        Me.importPanel.ClientArea.Controls.Add(Me.importProgBar)
        Me.importPanel.ClientArea.Controls.Add(Me.importfnametxt)
        Me.importPanel.ClientArea.Controls.Add(Me.ImportBrowseFilebtn)
        Me.importPanel.ClientArea.Controls.Add(Me.importlnklbl)
        Me.importPanel.ClientArea.Controls.Add(Me.importlbl1)
        Me.importPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.importPanel.Location = New System.Drawing.Point(0, 0)
        Me.importPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.importPanel.Name = "importPanel"
        Me.importPanel.Size = New System.Drawing.Size(286, 692)
        Me.importPanel.TabIndex = 7
        '
        'impdtrichtxt
        '
        Me.impdtrichtxt.BackColor = System.Drawing.Color.White
        Me.impdtrichtxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.impdtrichtxt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.impdtrichtxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.impdtrichtxt.Location = New System.Drawing.Point(0, 60)
        Me.impdtrichtxt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.impdtrichtxt.Name = "impdtrichtxt"
        Me.impdtrichtxt.ReadOnly = True
        Me.impdtrichtxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.impdtrichtxt.ShortcutsEnabled = False
        Me.impdtrichtxt.Size = New System.Drawing.Size(283, 155)
        Me.impdtrichtxt.TabIndex = 75
        Me.impdtrichtxt.Text = "Import the Excel file containing water quality data." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Select the appropriate worksheet." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Data must be formatted correctly prior to import."
        '
        'lblinpErr
        '
        Appearance45.BackColor = System.Drawing.Color.Transparent
        Appearance45.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance45.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance45.TextHAlignAsString = "Center"
        Appearance45.TextVAlignAsString = "Middle"
        Me.lblinpErr.Appearance = Appearance45
        Me.lblinpErr.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
        Me.lblinpErr.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.lblinpErr.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblinpErr.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblinpErr.ImageSize = New System.Drawing.Size(32, 32)
        Me.lblinpErr.Location = New System.Drawing.Point(0, 646)
        Me.lblinpErr.Margin = New System.Windows.Forms.Padding(4)
        Me.lblinpErr.Name = "lblinpErr"
        Me.lblinpErr.Size = New System.Drawing.Size(284, 44)
        Me.lblinpErr.TabIndex = 48
        Me.lblinpErr.UseAppStyling = False
        Me.lblinpErr.Visible = False
        '
        'loadTblDrop
        '
        Me.loadTblDrop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loadTblDrop.FormattingEnabled = True
        Me.loadTblDrop.Location = New System.Drawing.Point(13, 460)
        Me.loadTblDrop.Margin = New System.Windows.Forms.Padding(4)
        Me.loadTblDrop.Name = "loadTblDrop"
        Me.loadTblDrop.Size = New System.Drawing.Size(168, 24)
        Me.loadTblDrop.TabIndex = 47
        Me.loadTblDrop.Visible = False
        '
        'importdataloadlbl
        '
        Appearance46.BackColor = System.Drawing.Color.White
        Me.importdataloadlbl.Appearance = Appearance46
        Me.importdataloadlbl.AutoSize = True
        Me.importdataloadlbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importdataloadlbl.Location = New System.Drawing.Point(5, 395)
        Me.importdataloadlbl.Margin = New System.Windows.Forms.Padding(4)
        Me.importdataloadlbl.Name = "importdataloadlbl"
        Me.importdataloadlbl.Size = New System.Drawing.Size(132, 22)
        Me.importdataloadlbl.TabIndex = 46
        Me.importdataloadlbl.Text = "Select a worksheet"
        Me.importdataloadlbl.Visible = False
        '
        'importProgBar
        '
        Me.importProgBar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Appearance47.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Appearance47.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance47.ForeColor = System.Drawing.Color.Red
        Me.importProgBar.Appearance = Appearance47
        Me.importProgBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Etched
        Appearance48.BackColor = System.Drawing.Color.Blue
        Appearance48.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance48.ForeColor = System.Drawing.Color.Red
        Me.importProgBar.FillAppearance = Appearance48
        Me.importProgBar.Location = New System.Drawing.Point(61, 350)
        Me.importProgBar.Margin = New System.Windows.Forms.Padding(4)
        Me.importProgBar.Name = "importProgBar"
        Me.importProgBar.SegmentWidth = 5
        Me.importProgBar.Size = New System.Drawing.Size(173, 27)
        Me.importProgBar.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Segmented
        Me.importProgBar.TabIndex = 45
        Me.importProgBar.Text = "[Formatted]"
        Me.importProgBar.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.importProgBar.Visible = False
        '
        'importfnametxt
        '
        Me.importfnametxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importfnametxt.Location = New System.Drawing.Point(3, 315)
        Me.importfnametxt.Margin = New System.Windows.Forms.Padding(4)
        Me.importfnametxt.Name = "importfnametxt"
        Me.importfnametxt.Size = New System.Drawing.Size(200, 23)
        Me.importfnametxt.TabIndex = 12
        '
        'ImportBrowseFilebtn
        '
        Appearance49.BackColor = System.Drawing.Color.Silver
        Appearance49.FontData.Name = "Segoe UI"
        Appearance49.FontData.SizeInPoints = 9.0!
        Me.ImportBrowseFilebtn.Appearance = Appearance49
        Me.ImportBrowseFilebtn.AutoSize = True
        Me.ImportBrowseFilebtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ImportBrowseFilebtn.Location = New System.Drawing.Point(3, 255)
        Me.ImportBrowseFilebtn.Margin = New System.Windows.Forms.Padding(4)
        Me.ImportBrowseFilebtn.Name = "ImportBrowseFilebtn"
        Me.ImportBrowseFilebtn.Size = New System.Drawing.Size(112, 32)
        Me.ImportBrowseFilebtn.TabIndex = 11
        Me.ImportBrowseFilebtn.Text = "Load Data File"
        '
        'importlnklbl
        '
        Me.importlnklbl.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.importlnklbl.AutoSize = True
        Me.importlnklbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importlnklbl.LinkColor = System.Drawing.Color.Black
        Me.importlnklbl.Location = New System.Drawing.Point(3, 225)
        Me.importlnklbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.importlnklbl.Name = "importlnklbl"
        Me.importlnklbl.Size = New System.Drawing.Size(193, 20)
        Me.importlnklbl.TabIndex = 10
        Me.importlnklbl.TabStop = True
        Me.importlnklbl.Text = "Help on preformatting data"
        Me.importlnklbl.VisitedLinkColor = System.Drawing.Color.DimGray
        '
        'importlbl1
        '
        Appearance50.BackColor = System.Drawing.Color.White
        Appearance50.FontData.BoldAsString = "True"
        Appearance50.FontData.Name = "Arial Black"
        Appearance50.FontData.SizeInPoints = 12.0!
        Appearance50.ForeColor = System.Drawing.Color.Black
        Appearance50.TextHAlignAsString = "Left"
        Appearance50.TextVAlignAsString = "Middle"
        Me.importlbl1.Appearance = Appearance50
        Me.importlbl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.importlbl1.Location = New System.Drawing.Point(0, 0)
        Me.importlbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.importlbl1.Name = "importlbl1"
        Me.importlbl1.Size = New System.Drawing.Size(284, 60)
        Me.importlbl1.TabIndex = 9
        Me.importlbl1.Text = "Import Data"
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.WQIGLTab)
        Me.UltraTabPageControl7.Controls.Add(Me.glPanel)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(1145, 692)
        '
        'WQIGLTab
        '
        Appearance52.BackColor = System.Drawing.Color.LightGray
        Appearance52.BorderColor = System.Drawing.Color.Transparent
        Appearance52.BorderColor2 = System.Drawing.Color.Transparent
        Me.WQIGLTab.Appearance = Appearance52
        Me.WQIGLTab.Controls.Add(Me.UltraTabSharedControlsPage4)
        Me.WQIGLTab.Controls.Add(Me.UltraTabPageControl14)
        Me.WQIGLTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WQIGLTab.Location = New System.Drawing.Point(335, 0)
        Me.WQIGLTab.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WQIGLTab.Name = "WQIGLTab"
        Appearance53.BackColor = System.Drawing.Color.LightGray
        Me.WQIGLTab.SelectedTabAppearance = Appearance53
        Me.WQIGLTab.SharedControlsPage = Me.UltraTabSharedControlsPage4
        Me.WQIGLTab.ShowButtonSeparators = True
        Me.WQIGLTab.Size = New System.Drawing.Size(810, 692)
        Me.WQIGLTab.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.WQIGLTab.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Appearance54.BackColor = System.Drawing.Color.LightGray
        Appearance54.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance54.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance54.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance54.TextHAlignAsString = "Center"
        Appearance54.TextVAlignAsString = "Middle"
        Me.WQIGLTab.TabHeaderAreaAppearance = Appearance54
        Me.WQIGLTab.TabIndex = 55
        Me.WQIGLTab.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowSizeToFit
        Me.WQIGLTab.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab6.TabPage = Me.UltraTabPageControl14
        UltraTab6.Text = ""
        Me.WQIGLTab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab6})
        Me.WQIGLTab.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.WQIGLTab.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage4
        '
        Me.UltraTabSharedControlsPage4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabSharedControlsPage4.Name = "UltraTabSharedControlsPage4"
        Me.UltraTabSharedControlsPage4.Size = New System.Drawing.Size(808, 665)
        '
        'glPanel
        '
        Appearance55.BackColor = System.Drawing.Color.White
        Appearance55.BorderColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.glPanel.Appearance = Appearance55
        Me.glPanel.AutoSize = True
        Me.glPanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'glPanel.ClientArea
        '
        Me.glPanel.ClientArea.Controls.Add(Me.glsc)
        Me.glPanel.ClientArea.Controls.Add(Me.glnametxt)
        Me.glPanel.ClientArea.Controls.Add(Me.gLlbl1)
        Me.glPanel.ClientArea.Controls.Add(Me.gllnklbl)
        Me.glPanel.ClientArea.Controls.Add(Me.BrowseGLbtn)
        Me.glPanel.ClientArea.Controls.Add(Me.glrichtxt)
        Me.glPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.glPanel.Location = New System.Drawing.Point(0, 0)
        Me.glPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.glPanel.Name = "glPanel"
        Me.glPanel.Size = New System.Drawing.Size(335, 692)
        Me.glPanel.TabIndex = 54
        '
        'glsc
        '
        Me.glsc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.glsc.Location = New System.Drawing.Point(0, 379)
        Me.glsc.Name = "glsc"
        Me.glsc.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'glsc.Panel1
        '
        Me.glsc.Panel1.Controls.Add(Me.GLselectchk)
        Me.glsc.Panel1.Controls.Add(Me.glrichtxt1)
        '
        'glsc.Panel2
        '
        Me.glsc.Panel2.Controls.Add(Me.ExportUsrGLbtn)
        Me.glsc.Size = New System.Drawing.Size(333, 311)
        Me.glsc.SplitterDistance = 263
        Me.glsc.TabIndex = 77
        '
        'GLselectchk
        '
        Appearance56.FontData.BoldAsString = "False"
        Appearance56.FontData.Name = "Segoe UI"
        Appearance56.FontData.SizeInPoints = 9.0!
        Me.GLselectchk.Appearance = Appearance56
        Me.GLselectchk.AutoSize = True
        Me.GLselectchk.BackColor = System.Drawing.Color.Transparent
        Me.GLselectchk.BackColorInternal = System.Drawing.Color.Transparent
        Appearance57.FontData.Name = "Segoe UI"
        Appearance57.FontData.SizeInPoints = 9.0!
        Me.GLselectchk.CheckedAppearance = Appearance57
        Me.GLselectchk.Dock = System.Windows.Forms.DockStyle.Top
        Me.GLselectchk.Location = New System.Drawing.Point(0, 0)
        Me.GLselectchk.Margin = New System.Windows.Forms.Padding(4)
        Me.GLselectchk.Name = "GLselectchk"
        Me.GLselectchk.Size = New System.Drawing.Size(333, 25)
        Me.GLselectchk.TabIndex = 78
        Me.GLselectchk.Text = "Select All Guidelines, or"
        Me.GLselectchk.Visible = False
        '
        'glrichtxt1
        '
        Me.glrichtxt1.BackColor = System.Drawing.Color.White
        Me.glrichtxt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.glrichtxt1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.glrichtxt1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.glrichtxt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.glrichtxt1.Location = New System.Drawing.Point(0, 63)
        Me.glrichtxt1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.glrichtxt1.Name = "glrichtxt1"
        Me.glrichtxt1.ReadOnly = True
        Me.glrichtxt1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.glrichtxt1.ShortcutsEnabled = False
        Me.glrichtxt1.Size = New System.Drawing.Size(333, 200)
        Me.glrichtxt1.TabIndex = 77
        Me.glrichtxt1.Text = ""
        Me.glrichtxt1.Visible = False
        '
        'ExportUsrGLbtn
        '
        Appearance58.BackColor = System.Drawing.Color.Silver
        Me.ExportUsrGLbtn.Appearance = Appearance58
        Me.ExportUsrGLbtn.AutoSize = True
        Me.ExportUsrGLbtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExportUsrGLbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ExportUsrGLbtn.Location = New System.Drawing.Point(0, 0)
        Me.ExportUsrGLbtn.Margin = New System.Windows.Forms.Padding(4)
        Me.ExportUsrGLbtn.Name = "ExportUsrGLbtn"
        Me.ExportUsrGLbtn.Size = New System.Drawing.Size(333, 44)
        Me.ExportUsrGLbtn.TabIndex = 51
        Me.ExportUsrGLbtn.Text = "Export Guidelines"
        Me.ExportUsrGLbtn.Visible = False
        '
        'glnametxt
        '
        Me.glnametxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.glnametxt.Location = New System.Drawing.Point(3, 347)
        Me.glnametxt.Margin = New System.Windows.Forms.Padding(4)
        Me.glnametxt.Name = "glnametxt"
        Me.glnametxt.Size = New System.Drawing.Size(259, 23)
        Me.glnametxt.TabIndex = 6
        Me.glnametxt.Visible = False
        '
        'gLlbl1
        '
        Appearance59.BackColor = System.Drawing.Color.White
        Appearance59.FontData.Name = "Arial Black"
        Appearance59.FontData.SizeInPoints = 12.0!
        Appearance59.ForeColor = System.Drawing.Color.Black
        Appearance59.TextHAlignAsString = "Left"
        Appearance59.TextVAlignAsString = "Middle"
        Me.gLlbl1.Appearance = Appearance59
        Me.gLlbl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.gLlbl1.Location = New System.Drawing.Point(0, 0)
        Me.gLlbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.gLlbl1.Name = "gLlbl1"
        Me.gLlbl1.Size = New System.Drawing.Size(333, 60)
        Me.gLlbl1.TabIndex = 6
        Me.gLlbl1.Text = "Select Guidelines"
        '
        'gllnklbl
        '
        Me.gllnklbl.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.gllnklbl.AutoSize = True
        Me.gllnklbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gllnklbl.LinkColor = System.Drawing.Color.Black
        Me.gllnklbl.Location = New System.Drawing.Point(3, 229)
        Me.gllnklbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.gllnklbl.Name = "gllnklbl"
        Me.gllnklbl.Size = New System.Drawing.Size(214, 20)
        Me.gllnklbl.TabIndex = 57
        Me.gllnklbl.TabStop = True
        Me.gllnklbl.Text = "Help on configuring guidelines"
        Me.gllnklbl.Visible = False
        '
        'BrowseGLbtn
        '
        Appearance60.BackColor = System.Drawing.Color.Silver
        Appearance60.FontData.Name = "Segoe UI"
        Appearance60.FontData.SizeInPoints = 9.0!
        Me.BrowseGLbtn.Appearance = Appearance60
        Me.BrowseGLbtn.AutoSize = True
        Me.BrowseGLbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.BrowseGLbtn.Location = New System.Drawing.Point(5, 286)
        Me.BrowseGLbtn.Margin = New System.Windows.Forms.Padding(4)
        Me.BrowseGLbtn.Name = "BrowseGLbtn"
        Me.BrowseGLbtn.Size = New System.Drawing.Size(185, 32)
        Me.BrowseGLbtn.TabIndex = 6
        Me.BrowseGLbtn.Text = "Load Input Guideline File"
        Me.BrowseGLbtn.Visible = False
        '
        'glrichtxt
        '
        Me.glrichtxt.BackColor = System.Drawing.Color.White
        Me.glrichtxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.glrichtxt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.glrichtxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.glrichtxt.Location = New System.Drawing.Point(0, 60)
        Me.glrichtxt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.glrichtxt.Name = "glrichtxt"
        Me.glrichtxt.ReadOnly = True
        Me.glrichtxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.glrichtxt.ShortcutsEnabled = False
        Me.glrichtxt.Size = New System.Drawing.Size(332, 160)
        Me.glrichtxt.TabIndex = 74
        Me.glrichtxt.Text = "Import Guidelines file." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "The default file contains NORTEMEX guidelines." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Guidelines can be configured in the Calculator and exported for future use. "
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.AutoScroll = True
        Me.UltraTabPageControl6.Controls.Add(Me.pmgroup)
        Me.UltraTabPageControl6.Controls.Add(Me.pmpanel)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(1145, 692)
        '
        'pmgroup
        '
        Appearance61.BackColor = System.Drawing.Color.LightGray
        Me.pmgroup.Appearance = Appearance61
        Me.pmgroup.Controls.Add(Me.pmsc)
        Me.pmgroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pmgroup.Location = New System.Drawing.Point(268, 0)
        Me.pmgroup.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pmgroup.Name = "pmgroup"
        Me.pmgroup.Size = New System.Drawing.Size(877, 692)
        Me.pmgroup.TabIndex = 56
        '
        'pmsc
        '
        Me.pmsc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pmsc.Location = New System.Drawing.Point(3, 3)
        Me.pmsc.Name = "pmsc"
        '
        'pmsc.Panel1
        '
        Me.pmsc.Panel1.Controls.Add(Me.dgPMAll)
        Me.pmsc.Panel1.Controls.Add(Me.lblduplicatecheck)
        '
        'pmsc.Panel2
        '
        Me.pmsc.Panel2.Controls.Add(Me.lblPMWarn)
        Me.pmsc.Panel2.Controls.Add(Me.dgPM)
        Me.pmsc.Size = New System.Drawing.Size(871, 686)
        Me.pmsc.SplitterDistance = 457
        Me.pmsc.TabIndex = 58
        '
        'dgPMAll
        '
        Appearance63.BackColor = System.Drawing.Color.LightGray
        Appearance63.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Me.dgPMAll.DisplayLayout.Appearance = Appearance63
        Me.dgPMAll.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.dgPMAll.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgPMAll.DisplayLayout.InterBandSpacing = 10
        Me.dgPMAll.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.dgPMAll.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.None
        Appearance64.BackColor = System.Drawing.Color.Transparent
        Me.dgPMAll.DisplayLayout.Override.CardAreaAppearance = Appearance64
        Appearance65.BackColor = System.Drawing.Color.DarkGray
        Appearance65.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance65.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance65.FontData.Name = "Tahoma"
        Appearance65.FontData.SizeInPoints = 9.0!
        Appearance65.TextHAlignAsString = "Left"
        Appearance65.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgPMAll.DisplayLayout.Override.HeaderAppearance = Appearance65
        Appearance66.BackColor = System.Drawing.Color.DarkGray
        Appearance66.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance66.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.dgPMAll.DisplayLayout.Override.RowSelectorAppearance = Appearance66
        Me.dgPMAll.DisplayLayout.Override.RowSelectorWidth = 20
        Me.dgPMAll.DisplayLayout.Override.RowSpacingAfter = 1
        Me.dgPMAll.DisplayLayout.Override.RowSpacingBefore = 3
        Me.dgPMAll.DisplayLayout.RowConnectorColor = System.Drawing.Color.LightGray
        Me.dgPMAll.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.dgPMAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgPMAll.Location = New System.Drawing.Point(0, 0)
        Me.dgPMAll.Margin = New System.Windows.Forms.Padding(4)
        Me.dgPMAll.Name = "dgPMAll"
        Me.dgPMAll.Size = New System.Drawing.Size(457, 514)
        Me.dgPMAll.TabIndex = 75
        '
        'lblduplicatecheck
        '
        Appearance67.BackColor = System.Drawing.Color.Transparent
        Appearance67.ForeColor = System.Drawing.Color.Black
        Me.lblduplicatecheck.Appearance = Appearance67
        Me.lblduplicatecheck.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblduplicatecheck.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblduplicatecheck.Location = New System.Drawing.Point(0, 619)
        Me.lblduplicatecheck.Margin = New System.Windows.Forms.Padding(4)
        Me.lblduplicatecheck.Name = "lblduplicatecheck"
        Me.lblduplicatecheck.Size = New System.Drawing.Size(457, 67)
        Me.lblduplicatecheck.TabIndex = 60
        Me.lblduplicatecheck.Visible = False
        '
        'lblPMWarn
        '
        Appearance68.BackColor = System.Drawing.Color.Transparent
        Appearance68.ForeColor = System.Drawing.Color.Black
        Me.lblPMWarn.Appearance = Appearance68
        Me.lblPMWarn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblPMWarn.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPMWarn.Location = New System.Drawing.Point(0, 619)
        Me.lblPMWarn.Margin = New System.Windows.Forms.Padding(4)
        Me.lblPMWarn.Name = "lblPMWarn"
        Me.lblPMWarn.Size = New System.Drawing.Size(410, 67)
        Me.lblPMWarn.TabIndex = 62
        Me.lblPMWarn.Visible = False
        '
        'dgPM
        '
        Appearance69.BackColor = System.Drawing.Color.LightGray
        Appearance69.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Me.dgPM.DisplayLayout.Appearance = Appearance69
        UltraGridBand2.CardView = True
        Me.dgPM.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.dgPM.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.dgPM.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgPM.DisplayLayout.InterBandSpacing = 10
        Me.dgPM.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.dgPM.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.None
        Appearance70.BackColor = System.Drawing.Color.Transparent
        Me.dgPM.DisplayLayout.Override.CardAreaAppearance = Appearance70
        Appearance71.BackColor = System.Drawing.Color.DarkGray
        Appearance71.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance71.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance71.FontData.Name = "Tahoma"
        Appearance71.FontData.SizeInPoints = 9.0!
        Appearance71.TextHAlignAsString = "Left"
        Appearance71.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgPM.DisplayLayout.Override.HeaderAppearance = Appearance71
        Appearance72.BackColor = System.Drawing.Color.DarkGray
        Appearance72.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance72.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.dgPM.DisplayLayout.Override.RowSelectorAppearance = Appearance72
        Me.dgPM.DisplayLayout.Override.RowSelectorWidth = 20
        Me.dgPM.DisplayLayout.Override.RowSpacingAfter = 1
        Me.dgPM.DisplayLayout.Override.RowSpacingBefore = 3
        Me.dgPM.DisplayLayout.RowConnectorColor = System.Drawing.Color.LightGray
        Me.dgPM.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Dashed
        Me.dgPM.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgPM.Location = New System.Drawing.Point(0, 0)
        Me.dgPM.Margin = New System.Windows.Forms.Padding(4)
        Me.dgPM.Name = "dgPM"
        Me.dgPM.Size = New System.Drawing.Size(410, 514)
        Me.dgPM.TabIndex = 57
        '
        'pmpanel
        '
        Appearance74.BackColor = System.Drawing.Color.White
        Me.pmpanel.Appearance = Appearance74
        Me.pmpanel.AutoSize = True
        Me.pmpanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'pmpanel.ClientArea
        '
        Me.pmpanel.ClientArea.Controls.Add(Me.lblUnmatchedParWarn)
        Me.pmpanel.ClientArea.Controls.Add(Me.pmloadtxt)
        Me.pmpanel.ClientArea.Controls.Add(Me.loadPMbtn)
        Me.pmpanel.ClientArea.Controls.Add(Me.ExpPMBtn)
        Me.pmpanel.ClientArea.Controls.Add(Me.pmlbl1)
        Me.pmpanel.ClientArea.Controls.Add(Me.pmtxt)
        Me.pmpanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pmpanel.Location = New System.Drawing.Point(0, 0)
        Me.pmpanel.Margin = New System.Windows.Forms.Padding(4)
        Me.pmpanel.Name = "pmpanel"
        Me.pmpanel.Size = New System.Drawing.Size(268, 692)
        Me.pmpanel.TabIndex = 0
        '
        'lblUnmatchedParWarn
        '
        Appearance75.BackColor = System.Drawing.Color.Transparent
        Appearance75.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance75.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance75.TextHAlignAsString = "Center"
        Appearance75.TextVAlignAsString = "Middle"
        Me.lblUnmatchedParWarn.Appearance = Appearance75
        Me.lblUnmatchedParWarn.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
        Me.lblUnmatchedParWarn.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.lblUnmatchedParWarn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblUnmatchedParWarn.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnmatchedParWarn.ImageSize = New System.Drawing.Size(32, 32)
        Me.lblUnmatchedParWarn.Location = New System.Drawing.Point(0, 656)
        Me.lblUnmatchedParWarn.Margin = New System.Windows.Forms.Padding(4)
        Me.lblUnmatchedParWarn.Name = "lblUnmatchedParWarn"
        Me.lblUnmatchedParWarn.Size = New System.Drawing.Size(266, 34)
        Me.lblUnmatchedParWarn.TabIndex = 49
        Me.lblUnmatchedParWarn.UseAppStyling = False
        Me.lblUnmatchedParWarn.Visible = False
        '
        'pmloadtxt
        '
        Me.pmloadtxt.Location = New System.Drawing.Point(3, 565)
        Me.pmloadtxt.Margin = New System.Windows.Forms.Padding(4)
        Me.pmloadtxt.Name = "pmloadtxt"
        Me.pmloadtxt.Size = New System.Drawing.Size(223, 27)
        Me.pmloadtxt.TabIndex = 48
        Me.pmloadtxt.Visible = False
        '
        'loadPMbtn
        '
        Appearance76.BackColor = System.Drawing.Color.Silver
        Appearance76.FontData.Name = "Segoe UI"
        Appearance76.FontData.SizeInPoints = 9.0!
        Me.loadPMbtn.Appearance = Appearance76
        Me.loadPMbtn.AutoSize = True
        Me.loadPMbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.loadPMbtn.Location = New System.Drawing.Point(0, 510)
        Me.loadPMbtn.Margin = New System.Windows.Forms.Padding(4)
        Me.loadPMbtn.Name = "loadPMbtn"
        Me.loadPMbtn.Size = New System.Drawing.Size(191, 32)
        Me.loadPMbtn.TabIndex = 47
        Me.loadPMbtn.Text = "Load Parameter Matching"
        Me.loadPMbtn.Visible = False
        '
        'ExpPMBtn
        '
        Appearance77.BackColor = System.Drawing.Color.Silver
        Appearance77.FontData.Name = "Segoe UI"
        Appearance77.FontData.SizeInPoints = 9.0!
        Me.ExpPMBtn.Appearance = Appearance77
        Me.ExpPMBtn.AutoSize = True
        Me.ExpPMBtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ExpPMBtn.Location = New System.Drawing.Point(0, 606)
        Me.ExpPMBtn.Margin = New System.Windows.Forms.Padding(4)
        Me.ExpPMBtn.Name = "ExpPMBtn"
        Me.ExpPMBtn.Size = New System.Drawing.Size(202, 32)
        Me.ExpPMBtn.TabIndex = 45
        Me.ExpPMBtn.Text = "Export Parameter Matching"
        Me.ExpPMBtn.Visible = False
        '
        'pmlbl1
        '
        Appearance78.BackColor = System.Drawing.Color.White
        Appearance78.FontData.Name = "Arial Black"
        Appearance78.FontData.SizeInPoints = 12.0!
        Appearance78.ForeColor = System.Drawing.Color.Black
        Appearance78.TextHAlignAsString = "Left"
        Appearance78.TextVAlignAsString = "Middle"
        Me.pmlbl1.Appearance = Appearance78
        Me.pmlbl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pmlbl1.Location = New System.Drawing.Point(0, 0)
        Me.pmlbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.pmlbl1.Name = "pmlbl1"
        Me.pmlbl1.Size = New System.Drawing.Size(266, 60)
        Me.pmlbl1.TabIndex = 0
        Me.pmlbl1.Text = "Match Parameters"
        '
        'pmtxt
        '
        Me.pmtxt.BackColor = System.Drawing.Color.White
        Me.pmtxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.pmtxt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pmtxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pmtxt.Location = New System.Drawing.Point(0, 60)
        Me.pmtxt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pmtxt.Name = "pmtxt"
        Me.pmtxt.ReadOnly = True
        Me.pmtxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.pmtxt.ShortcutsEnabled = False
        Me.pmtxt.Size = New System.Drawing.Size(265, 415)
        Me.pmtxt.TabIndex = 50
        Me.pmtxt.Text = ""
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.datewarninglbl1)
        Me.UltraTabPageControl5.Controls.Add(Me.datewarninglbl)
        Me.UltraTabPageControl5.Controls.Add(Me.startDtcal)
        Me.UltraTabPageControl5.Controls.Add(Me.enddtcal)
        Me.UltraTabPageControl5.Controls.Add(Me.indperlbl3)
        Me.UltraTabPageControl5.Controls.Add(Me.indperlbl4)
        Me.UltraTabPageControl5.Controls.Add(Me.loadIndexdrop)
        Me.UltraTabPageControl5.Controls.Add(Me.IndexPeriodOpt)
        Me.UltraTabPageControl5.Controls.Add(Me.indperpanel)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(1145, 692)
        '
        'datewarninglbl1
        '
        Appearance79.BackColor = System.Drawing.Color.Transparent
        Me.datewarninglbl1.Appearance = Appearance79
        Me.datewarninglbl1.Location = New System.Drawing.Point(376, 150)
        Me.datewarninglbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.datewarninglbl1.Name = "datewarninglbl1"
        Me.datewarninglbl1.Size = New System.Drawing.Size(152, 94)
        Me.datewarninglbl1.TabIndex = 21
        '
        'datewarninglbl
        '
        Appearance80.BackColor = System.Drawing.Color.Transparent
        Me.datewarninglbl.Appearance = Appearance80
        Me.datewarninglbl.Location = New System.Drawing.Point(376, 251)
        Me.datewarninglbl.Margin = New System.Windows.Forms.Padding(4)
        Me.datewarninglbl.Name = "datewarninglbl"
        Me.datewarninglbl.Size = New System.Drawing.Size(171, 94)
        Me.datewarninglbl.TabIndex = 20
        '
        'startDtcal
        '
        Me.startDtcal.DateButtons.Add(DateButton1)
        Me.startDtcal.Location = New System.Drawing.Point(276, 117)
        Me.startDtcal.Margin = New System.Windows.Forms.Padding(4)
        Me.startDtcal.Name = "startDtcal"
        Me.startDtcal.NonAutoSizeHeight = 21
        Me.startDtcal.Size = New System.Drawing.Size(161, 26)
        Me.startDtcal.TabIndex = 16
        Me.startDtcal.Value = ""
        Me.startDtcal.Visible = False
        Me.startDtcal.YearScrollButtonsVisible = Infragistics.Win.DefaultableBoolean.[True]
        '
        'enddtcal
        '
        Me.enddtcal.DateButtons.Add(DateButton2)
        Me.enddtcal.Location = New System.Drawing.Point(484, 117)
        Me.enddtcal.Margin = New System.Windows.Forms.Padding(4)
        Me.enddtcal.Name = "enddtcal"
        Me.enddtcal.NonAutoSizeHeight = 21
        Me.enddtcal.Size = New System.Drawing.Size(161, 26)
        Me.enddtcal.TabIndex = 17
        Me.enddtcal.Value = ""
        Me.enddtcal.Visible = False
        Me.enddtcal.YearScrollButtonsVisible = Infragistics.Win.DefaultableBoolean.[True]
        '
        'indperlbl3
        '
        Appearance81.BackColor = System.Drawing.Color.Transparent
        Appearance81.TextHAlignAsString = "Center"
        Appearance81.TextVAlignAsString = "Middle"
        Me.indperlbl3.Appearance = Appearance81
        Me.indperlbl3.Location = New System.Drawing.Point(276, 98)
        Me.indperlbl3.Margin = New System.Windows.Forms.Padding(4)
        Me.indperlbl3.Name = "indperlbl3"
        Me.indperlbl3.Size = New System.Drawing.Size(161, 17)
        Me.indperlbl3.TabIndex = 18
        Me.indperlbl3.Text = "Start Date"
        Me.indperlbl3.Visible = False
        '
        'indperlbl4
        '
        Appearance82.BackColor = System.Drawing.Color.Transparent
        Appearance82.TextHAlignAsString = "Center"
        Appearance82.TextVAlignAsString = "Middle"
        Me.indperlbl4.Appearance = Appearance82
        Me.indperlbl4.Location = New System.Drawing.Point(484, 98)
        Me.indperlbl4.Margin = New System.Windows.Forms.Padding(4)
        Me.indperlbl4.Name = "indperlbl4"
        Me.indperlbl4.Size = New System.Drawing.Size(161, 17)
        Me.indperlbl4.TabIndex = 19
        Me.indperlbl4.Text = "End Date"
        Me.indperlbl4.Visible = False
        '
        'loadIndexdrop
        '
        Me.loadIndexdrop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loadIndexdrop.FormattingEnabled = True
        Me.loadIndexdrop.Location = New System.Drawing.Point(388, 62)
        Me.loadIndexdrop.Margin = New System.Windows.Forms.Padding(4)
        Me.loadIndexdrop.Name = "loadIndexdrop"
        Me.loadIndexdrop.Size = New System.Drawing.Size(141, 24)
        Me.loadIndexdrop.TabIndex = 15
        Me.loadIndexdrop.Visible = False
        '
        'IndexPeriodOpt
        '
        Appearance83.BackColor = System.Drawing.Color.Transparent
        Appearance83.BackColor2 = System.Drawing.Color.Transparent
        Appearance83.TextHAlignAsString = "Left"
        Me.IndexPeriodOpt.Appearance = Appearance83
        Me.IndexPeriodOpt.BackColor = System.Drawing.Color.Transparent
        Me.IndexPeriodOpt.BackColorInternal = System.Drawing.Color.Transparent
        Me.IndexPeriodOpt.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.IndexPeriodOpt.Dock = System.Windows.Forms.DockStyle.Top
        Me.IndexPeriodOpt.GlyphInfo = Infragistics.Win.UIElementDrawParams.Office2010RadioButtonGlyphInfo
        Appearance85.FontData.Name = "Arial"
        Appearance85.FontData.SizeInPoints = 10.0!
        ValueListItem1.Appearance = Appearance85
        ValueListItem1.DataValue = "One Year"
        ValueListItem1.DisplayText = "One Year"
        Appearance86.FontData.Name = "Arial"
        Appearance86.FontData.SizeInPoints = 10.0!
        ValueListItem2.Appearance = Appearance86
        ValueListItem2.DataValue = "Three Years"
        ValueListItem2.DisplayText = "Three Years"
        Appearance87.FontData.Name = "Arial"
        Appearance87.FontData.SizeInPoints = 10.0!
        ValueListItem3.Appearance = Appearance87
        ValueListItem3.DataValue = "All Years"
        ValueListItem3.DisplayText = "All Years"
        Appearance88.FontData.Name = "Arial"
        Appearance88.FontData.SizeInPoints = 10.0!
        ValueListItem4.Appearance = Appearance88
        ValueListItem4.DataValue = "User Defined Period"
        ValueListItem4.DisplayText = "User Defined Period"
        Me.IndexPeriodOpt.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4})
        Me.IndexPeriodOpt.ItemSpacingHorizontal = 15
        Me.IndexPeriodOpt.Location = New System.Drawing.Point(263, 0)
        Me.IndexPeriodOpt.Margin = New System.Windows.Forms.Padding(4)
        Me.IndexPeriodOpt.MinimumSize = New System.Drawing.Size(160, 43)
        Me.IndexPeriodOpt.Name = "IndexPeriodOpt"
        Me.IndexPeriodOpt.Size = New System.Drawing.Size(882, 43)
        Me.IndexPeriodOpt.TabIndex = 8
        Me.IndexPeriodOpt.UseMnemonics = True
        Me.IndexPeriodOpt.Visible = False
        '
        'indperpanel
        '
        Appearance89.BackColor = System.Drawing.Color.White
        Me.indperpanel.Appearance = Appearance89
        Me.indperpanel.AutoSize = True
        Me.indperpanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'indperpanel.ClientArea
        '
        Me.indperpanel.ClientArea.Controls.Add(Me.indperlbl2)
        Me.indperpanel.ClientArea.Controls.Add(Me.indperlbl1)
        Me.indperpanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.indperpanel.Location = New System.Drawing.Point(0, 0)
        Me.indperpanel.Margin = New System.Windows.Forms.Padding(4)
        Me.indperpanel.Name = "indperpanel"
        Me.indperpanel.Size = New System.Drawing.Size(263, 692)
        Me.indperpanel.TabIndex = 0
        '
        'indperlbl2
        '
        Appearance90.FontData.BoldAsString = "False"
        Appearance90.FontData.Name = "Segoe UI"
        Appearance90.FontData.SizeInPoints = 9.0!
        Appearance90.TextHAlignAsString = "Left"
        Appearance90.TextVAlignAsString = "Top"
        Me.indperlbl2.Appearance = Appearance90
        Me.indperlbl2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.indperlbl2.Location = New System.Drawing.Point(0, 60)
        Me.indperlbl2.Margin = New System.Windows.Forms.Padding(4)
        Me.indperlbl2.Name = "indperlbl2"
        Me.indperlbl2.Size = New System.Drawing.Size(259, 81)
        Me.indperlbl2.TabIndex = 3
        Me.indperlbl2.Text = "Select appropriate index period for your analysis."
        '
        'indperlbl1
        '
        Appearance91.BackColor = System.Drawing.Color.White
        Appearance91.FontData.Name = "Arial Black"
        Appearance91.FontData.SizeInPoints = 12.0!
        Appearance91.ForeColor = System.Drawing.Color.Black
        Appearance91.TextHAlignAsString = "Left"
        Appearance91.TextVAlignAsString = "Middle"
        Me.indperlbl1.Appearance = Appearance91
        Me.indperlbl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.indperlbl1.Location = New System.Drawing.Point(0, 0)
        Me.indperlbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.indperlbl1.Name = "indperlbl1"
        Me.indperlbl1.Size = New System.Drawing.Size(261, 60)
        Me.indperlbl1.TabIndex = 1
        Me.indperlbl1.Text = "Index Period"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.WQIResults)
        Me.UltraTabPageControl4.Controls.Add(Me.calcWQIpanel)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(1145, 692)
        '
        'WQIResults
        '
        Appearance92.BackColor = System.Drawing.Color.White
        Me.WQIResults.ActiveTabAppearance = Appearance92
        Me.WQIResults.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.WQIResults.Controls.Add(Me.UltraTabPageControl9)
        Me.WQIResults.Controls.Add(Me.UltraTabPageControl10)
        Me.WQIResults.Controls.Add(Me.UltraTabPageControl11)
        Me.WQIResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WQIResults.Location = New System.Drawing.Point(203, 0)
        Me.WQIResults.Margin = New System.Windows.Forms.Padding(4)
        Me.WQIResults.Name = "WQIResults"
        Appearance93.BackColor = System.Drawing.Color.White
        Me.WQIResults.SelectedTabAppearance = Appearance93
        Me.WQIResults.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.WQIResults.Size = New System.Drawing.Size(942, 692)
        Me.WQIResults.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.NotePageFlat
        Me.WQIResults.TabIndex = 1
        Appearance94.BackColor = System.Drawing.Color.White
        UltraTab13.ActiveAppearance = Appearance94
        UltraTab13.TabPage = Me.UltraTabPageControl9
        UltraTab13.Text = "WQI Results"
        Appearance96.BackColor = System.Drawing.Color.White
        UltraTab14.ActiveAppearance = Appearance96
        UltraTab14.TabPage = Me.UltraTabPageControl10
        UltraTab14.Text = "Parameter Results"
        UltraTab3.TabPage = Me.UltraTabPageControl11
        UltraTab3.Text = "Tested Data"
        Me.WQIResults.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab13, UltraTab14, UltraTab3})
        Me.WQIResults.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.VisualStudio2005
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(940, 665)
        '
        'calcWQIpanel
        '
        Appearance97.BackColor = System.Drawing.Color.White
        Me.calcWQIpanel.Appearance = Appearance97
        Me.calcWQIpanel.AutoSize = True
        Me.calcWQIpanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'calcWQIpanel.ClientArea
        '
        Me.calcWQIpanel.ClientArea.Controls.Add(Me.WQIResultsProgbar)
        Me.calcWQIpanel.ClientArea.Controls.Add(Me.CompWQIbtn)
        Me.calcWQIpanel.ClientArea.Controls.Add(Me.calcwqilbl1)
        Me.calcWQIpanel.ClientArea.Controls.Add(Me.calcwqilbl)
        Me.calcWQIpanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.calcWQIpanel.Location = New System.Drawing.Point(0, 0)
        Me.calcWQIpanel.Margin = New System.Windows.Forms.Padding(4)
        Me.calcWQIpanel.Name = "calcWQIpanel"
        Me.calcWQIpanel.Size = New System.Drawing.Size(203, 692)
        Me.calcWQIpanel.TabIndex = 0
        '
        'WQIResultsProgbar
        '
        Me.WQIResultsProgbar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Appearance98.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Appearance98.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance98.ForeColor = System.Drawing.Color.Red
        Me.WQIResultsProgbar.Appearance = Appearance98
        Me.WQIResultsProgbar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Etched
        Appearance99.BackColor = System.Drawing.Color.Blue
        Appearance99.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance99.ForeColor = System.Drawing.Color.Red
        Me.WQIResultsProgbar.FillAppearance = Appearance99
        Me.WQIResultsProgbar.Location = New System.Drawing.Point(9, 204)
        Me.WQIResultsProgbar.Margin = New System.Windows.Forms.Padding(4)
        Me.WQIResultsProgbar.Name = "WQIResultsProgbar"
        Me.WQIResultsProgbar.SegmentWidth = 5
        Me.WQIResultsProgbar.Size = New System.Drawing.Size(173, 27)
        Me.WQIResultsProgbar.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Segmented
        Me.WQIResultsProgbar.TabIndex = 46
        Me.WQIResultsProgbar.Text = "[Formatted]"
        Me.WQIResultsProgbar.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.WQIResultsProgbar.Visible = False
        '
        'CompWQIbtn
        '
        Appearance100.BackColor = System.Drawing.Color.Silver
        Appearance100.FontData.Name = "Segoe UI"
        Appearance100.FontData.SizeInPoints = 9.0!
        Me.CompWQIbtn.Appearance = Appearance100
        Me.CompWQIbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompWQIbtn.Location = New System.Drawing.Point(7, 134)
        Me.CompWQIbtn.Margin = New System.Windows.Forms.Padding(4)
        Me.CompWQIbtn.Name = "CompWQIbtn"
        Me.CompWQIbtn.Size = New System.Drawing.Size(192, 37)
        Me.CompWQIbtn.TabIndex = 10
        Me.CompWQIbtn.Text = "Calculate WQI"
        Me.CompWQIbtn.Visible = False
        '
        'calcwqilbl1
        '
        Appearance101.FontData.BoldAsString = "False"
        Appearance101.FontData.Name = "Segoe UI"
        Appearance101.FontData.SizeInPoints = 9.0!
        Appearance101.TextVAlignAsString = "Top"
        Me.calcwqilbl1.Appearance = Appearance101
        Me.calcwqilbl1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calcwqilbl1.Location = New System.Drawing.Point(0, 60)
        Me.calcwqilbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.calcwqilbl1.Name = "calcwqilbl1"
        Me.calcwqilbl1.Size = New System.Drawing.Size(181, 54)
        Me.calcwqilbl1.TabIndex = 3
        Me.calcwqilbl1.Text = "View WQI results"
        '
        'calcwqilbl
        '
        Appearance102.BackColor = System.Drawing.Color.White
        Appearance102.FontData.Name = "Arial Black"
        Appearance102.FontData.SizeInPoints = 12.0!
        Appearance102.ForeColor = System.Drawing.Color.Black
        Appearance102.TextHAlignAsString = "Left"
        Appearance102.TextVAlignAsString = "Middle"
        Me.calcwqilbl.Appearance = Appearance102
        Me.calcwqilbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.calcwqilbl.Location = New System.Drawing.Point(0, 0)
        Me.calcwqilbl.Margin = New System.Windows.Forms.Padding(4)
        Me.calcwqilbl.Name = "calcwqilbl"
        Me.calcwqilbl.Size = New System.Drawing.Size(201, 60)
        Me.calcwqilbl.TabIndex = 2
        Me.calcwqilbl.Text = "WQI Results"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.CITab)
        Me.UltraTabPageControl3.Controls.Add(Me.CIpanel)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(233, 1)
        Me.UltraTabPageControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(1145, 692)
        '
        'CITab
        '
        Appearance103.BackColor = System.Drawing.Color.White
        Me.CITab.ActiveTabAppearance = Appearance103
        Me.CITab.Controls.Add(Me.UltraTabSharedControlsPage5)
        Me.CITab.Controls.Add(Me.UltraTabPageControl15)
        Me.CITab.Controls.Add(Me.UltraTabPageControl16)
        Me.CITab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CITab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CITab.Location = New System.Drawing.Point(232, 0)
        Me.CITab.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CITab.Name = "CITab"
        Me.CITab.SharedControlsPage = Me.UltraTabSharedControlsPage5
        Me.CITab.ShowButtonSeparators = True
        Me.CITab.Size = New System.Drawing.Size(913, 692)
        Me.CITab.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.NotePageFlat
        Appearance104.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance104.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance104.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance104.TextHAlignAsString = "Left"
        Appearance104.TextVAlignAsString = "Middle"
        Me.CITab.TabHeaderAreaAppearance = Appearance104
        Me.CITab.TabIndex = 75
        Me.CITab.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab4.TabPage = Me.UltraTabPageControl15
        UltraTab4.Text = "Row based 95th percentile confidence intervals using 1000 iterations"
        UltraTab7.TabPage = Me.UltraTabPageControl16
        UltraTab7.Text = "Input Data and Guideline after Less Than Detection Limit Method is Selected"
        Me.CITab.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab4, UltraTab7})
        Me.CITab.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabSharedControlsPage5
        '
        Me.UltraTabSharedControlsPage5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraTabSharedControlsPage5.Name = "UltraTabSharedControlsPage5"
        Me.UltraTabSharedControlsPage5.Size = New System.Drawing.Size(911, 668)
        '
        'CIpanel
        '
        Appearance105.BackColor = System.Drawing.Color.White
        Me.CIpanel.Appearance = Appearance105
        Me.CIpanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'CIpanel.ClientArea
        '
        Me.CIpanel.ClientArea.Controls.Add(Me.UltraGroupBox2)
        Me.CIpanel.ClientArea.Controls.Add(Me.ciprogbar)
        Me.CIpanel.ClientArea.Controls.Add(Me.CIbtn)
        Me.CIpanel.ClientArea.Controls.Add(Me.cilbl)
        Me.CIpanel.ClientArea.Controls.Add(Me.citxt)
        Me.CIpanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.CIpanel.Location = New System.Drawing.Point(0, 0)
        Me.CIpanel.Margin = New System.Windows.Forms.Padding(4)
        Me.CIpanel.Name = "CIpanel"
        Me.CIpanel.Size = New System.Drawing.Size(232, 692)
        Me.CIpanel.TabIndex = 74
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularSolid
        Me.UltraGroupBox2.Controls.Add(Me.lblDetLimSel)
        Me.UltraGroupBox2.Controls.Add(Me.DetLimitOpt)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(5, 300)
        Me.UltraGroupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(220, 231)
        Me.UltraGroupBox2.TabIndex = 72
        '
        'lblDetLimSel
        '
        Appearance107.FontData.BoldAsString = "False"
        Appearance107.FontData.Name = "Segoe UI"
        Appearance107.FontData.SizeInPoints = 9.0!
        Me.lblDetLimSel.Appearance = Appearance107
        Me.lblDetLimSel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDetLimSel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetLimSel.Location = New System.Drawing.Point(0, 84)
        Me.lblDetLimSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDetLimSel.Name = "lblDetLimSel"
        Me.lblDetLimSel.Size = New System.Drawing.Size(220, 147)
        Me.lblDetLimSel.TabIndex = 77
        Me.lblDetLimSel.Text = "(NOTE: If using DL or 1/2 DL method, WQI value(s) may change when guidelines are below the DL.)"
        Me.lblDetLimSel.Visible = False
        '
        'DetLimitOpt
        '
        Appearance108.FontData.BoldAsString = "False"
        Appearance108.FontData.Name = "Segoe UI"
        Appearance108.FontData.SizeInPoints = 9.0!
        Appearance108.TextHAlignAsString = "Left"
        Appearance108.TextVAlignAsString = "Middle"
        Me.DetLimitOpt.Appearance = Appearance108
        Me.DetLimitOpt.BackColor = System.Drawing.Color.Transparent
        Me.DetLimitOpt.BackColorInternal = System.Drawing.Color.Transparent
        Me.DetLimitOpt.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.DetLimitOpt.Dock = System.Windows.Forms.DockStyle.Top
        Me.DetLimitOpt.GlyphInfo = Infragistics.Win.UIElementDrawParams.Office2010RadioButtonGlyphInfo
        Me.DetLimitOpt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Appearance109.FontData.Name = "Arial"
        Appearance109.FontData.SizeInPoints = 8.0!
        ValueListItem5.Appearance = Appearance109
        ValueListItem5.DataValue = "Zero"
        ValueListItem5.DisplayText = "Zero"
        Appearance110.FontData.Name = "Arial"
        Appearance110.FontData.SizeInPoints = 8.0!
        ValueListItem6.Appearance = Appearance110
        ValueListItem6.DataValue = "1/2 The Detection Limit"
        ValueListItem6.DisplayText = "1/2 The Detection Limit"
        Appearance111.FontData.Name = "Arial"
        Appearance111.FontData.SizeInPoints = 8.0!
        ValueListItem7.Appearance = Appearance111
        ValueListItem7.DataValue = "Detection Limit"
        ValueListItem7.DisplayText = "Detection Limit"
        Me.DetLimitOpt.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem5, ValueListItem6, ValueListItem7})
        Me.DetLimitOpt.Location = New System.Drawing.Point(0, 0)
        Me.DetLimitOpt.Margin = New System.Windows.Forms.Padding(4)
        Me.DetLimitOpt.Name = "DetLimitOpt"
        Me.DetLimitOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DetLimitOpt.Size = New System.Drawing.Size(220, 78)
        Me.DetLimitOpt.TabIndex = 76
        Me.DetLimitOpt.UseMnemonics = True
        Me.DetLimitOpt.Visible = False
        '
        'ciprogbar
        '
        Me.ciprogbar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Appearance112.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Appearance112.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance112.ForeColor = System.Drawing.Color.Red
        Me.ciprogbar.Appearance = Appearance112
        Me.ciprogbar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Etched
        Appearance113.BackColor = System.Drawing.Color.Blue
        Appearance113.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance113.ForeColor = System.Drawing.Color.Red
        Me.ciprogbar.FillAppearance = Appearance113
        Me.ciprogbar.Location = New System.Drawing.Point(5, 625)
        Me.ciprogbar.Margin = New System.Windows.Forms.Padding(4)
        Me.ciprogbar.Name = "ciprogbar"
        Me.ciprogbar.SegmentWidth = 5
        Me.ciprogbar.Size = New System.Drawing.Size(224, 27)
        Me.ciprogbar.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Segmented
        Me.ciprogbar.TabIndex = 74
        Me.ciprogbar.Text = "[Formatted]"
        Me.ciprogbar.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.ciprogbar.Visible = False
        '
        'CIbtn
        '
        Appearance114.BackColor = System.Drawing.Color.Silver
        Appearance114.FontData.Name = "Arial"
        Appearance114.FontData.SizeInPoints = 9.0!
        Me.CIbtn.Appearance = Appearance114
        Me.CIbtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CIbtn.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CIbtn.Location = New System.Drawing.Point(0, 651)
        Me.CIbtn.Margin = New System.Windows.Forms.Padding(4)
        Me.CIbtn.MaximumSize = New System.Drawing.Size(400, 74)
        Me.CIbtn.Name = "CIbtn"
        Me.CIbtn.Size = New System.Drawing.Size(230, 39)
        Me.CIbtn.TabIndex = 69
        Me.CIbtn.Text = "Compute CI"
        Me.CIbtn.Visible = False
        '
        'cilbl
        '
        Appearance115.BackColor = System.Drawing.Color.White
        Appearance115.FontData.Name = "Arial Black"
        Appearance115.FontData.SizeInPoints = 12.0!
        Appearance115.ForeColor = System.Drawing.Color.Black
        Appearance115.TextHAlignAsString = "Left"
        Appearance115.TextVAlignAsString = "Middle"
        Me.cilbl.Appearance = Appearance115
        Me.cilbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.cilbl.Location = New System.Drawing.Point(0, 0)
        Me.cilbl.Margin = New System.Windows.Forms.Padding(4)
        Me.cilbl.Name = "cilbl"
        Me.cilbl.Size = New System.Drawing.Size(230, 60)
        Me.cilbl.TabIndex = 3
        Me.cilbl.Text = "Confidence Intervals"
        '
        'citxt
        '
        Me.citxt.BackColor = System.Drawing.Color.White
        Me.citxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.citxt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.citxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.citxt.Location = New System.Drawing.Point(0, 60)
        Me.citxt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.citxt.Name = "citxt"
        Me.citxt.ReadOnly = True
        Me.citxt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.citxt.ShortcutsEnabled = False
        Me.citxt.Size = New System.Drawing.Size(223, 199)
        Me.citxt.TabIndex = 72
        Me.citxt.Text = "Calculate confidence intervals for WQI results." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Requires R and StatconnDCOM." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Select method for replacing non-detect values: " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.citxt.Visible = False
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.cssc)
        Me.UltraTabPageControl2.Controls.Add(Me.cursettlbl5)
        Me.UltraTabPageControl2.Controls.Add(Me.cursettPanel)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(1145, 692)
        '
        'cssc
        '
        Me.cssc.Dock = System.Windows.Forms.DockStyle.Top
        Me.cssc.Location = New System.Drawing.Point(300, 0)
        Me.cssc.Name = "cssc"
        Me.cssc.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'cssc.Panel1
        '
        Me.cssc.Panel1.Controls.Add(Me.cursettlbl3)
        Me.cssc.Panel1.Controls.Add(Me.cursettlbl2)
        '
        'cssc.Panel2
        '
        Me.cssc.Panel2.Controls.Add(Me.dgPMAll1)
        Me.cssc.Panel2.Controls.Add(Me.cursettlbl4)
        Me.cssc.Size = New System.Drawing.Size(845, 639)
        Me.cssc.SplitterDistance = 100
        Me.cssc.TabIndex = 51
        '
        'cursettlbl3
        '
        Appearance116.BackColor = System.Drawing.Color.Transparent
        Appearance116.BackColor2 = System.Drawing.Color.Transparent
        Me.cursettlbl3.Appearance = Appearance116
        Me.cursettlbl3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cursettlbl3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cursettlbl3.Location = New System.Drawing.Point(0, 63)
        Me.cursettlbl3.Margin = New System.Windows.Forms.Padding(4)
        Me.cursettlbl3.Name = "cursettlbl3"
        Me.cursettlbl3.Size = New System.Drawing.Size(845, 37)
        Me.cursettlbl3.TabIndex = 3
        '
        'cursettlbl2
        '
        Appearance118.BackColor = System.Drawing.Color.Transparent
        Me.cursettlbl2.Appearance = Appearance118
        Me.cursettlbl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.cursettlbl2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cursettlbl2.Location = New System.Drawing.Point(0, 0)
        Me.cursettlbl2.Margin = New System.Windows.Forms.Padding(4)
        Me.cursettlbl2.Name = "cursettlbl2"
        Me.cursettlbl2.Size = New System.Drawing.Size(845, 43)
        Me.cursettlbl2.TabIndex = 2
        '
        'dgPMAll1
        '
        Appearance119.BackColor = System.Drawing.Color.LightGray
        Appearance119.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Me.dgPMAll1.DisplayLayout.Appearance = Appearance119
        Me.dgPMAll1.DisplayLayout.DefaultSelectedBackColor = System.Drawing.Color.LightGray
        Me.dgPMAll1.DisplayLayout.InterBandSpacing = 10
        Me.dgPMAll1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.dgPMAll1.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.None
        Appearance120.BackColor = System.Drawing.Color.Transparent
        Me.dgPMAll1.DisplayLayout.Override.CardAreaAppearance = Appearance120
        Appearance121.BackColor = System.Drawing.Color.DarkGray
        Appearance121.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance121.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance121.FontData.Name = "Tahoma"
        Appearance121.FontData.SizeInPoints = 9.0!
        Appearance121.TextHAlignAsString = "Left"
        Appearance121.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.dgPMAll1.DisplayLayout.Override.HeaderAppearance = Appearance121
        Appearance122.BackColor = System.Drawing.Color.DarkGray
        Appearance122.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance122.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.dgPMAll1.DisplayLayout.Override.RowSelectorAppearance = Appearance122
        Me.dgPMAll1.DisplayLayout.Override.RowSelectorWidth = 20
        Me.dgPMAll1.DisplayLayout.Override.RowSpacingAfter = 1
        Me.dgPMAll1.DisplayLayout.Override.RowSpacingBefore = 3
        Me.dgPMAll1.DisplayLayout.RowConnectorColor = System.Drawing.Color.LightGray
        Me.dgPMAll1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPMAll1.Location = New System.Drawing.Point(0, 30)
        Me.dgPMAll1.Margin = New System.Windows.Forms.Padding(4)
        Me.dgPMAll1.Name = "dgPMAll1"
        Me.dgPMAll1.Size = New System.Drawing.Size(845, 505)
        Me.dgPMAll1.TabIndex = 74
        '
        'cursettlbl4
        '
        Appearance123.BackColor = System.Drawing.Color.Transparent
        Me.cursettlbl4.Appearance = Appearance123
        Me.cursettlbl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.cursettlbl4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cursettlbl4.Location = New System.Drawing.Point(0, 0)
        Me.cursettlbl4.Margin = New System.Windows.Forms.Padding(4)
        Me.cursettlbl4.Name = "cursettlbl4"
        Me.cursettlbl4.Size = New System.Drawing.Size(845, 30)
        Me.cursettlbl4.TabIndex = 4
        Me.cursettlbl4.Text = "Parameter Matching"
        Me.cursettlbl4.Visible = False
        '
        'cursettlbl5
        '
        Appearance124.BackColor = System.Drawing.Color.LightGray
        Me.cursettlbl5.Appearance = Appearance124
        Me.cursettlbl5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cursettlbl5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cursettlbl5.Location = New System.Drawing.Point(300, 644)
        Me.cursettlbl5.Margin = New System.Windows.Forms.Padding(4)
        Me.cursettlbl5.Name = "cursettlbl5"
        Me.cursettlbl5.Size = New System.Drawing.Size(845, 48)
        Me.cursettlbl5.TabIndex = 50
        '
        'cursettPanel
        '
        Appearance125.BackColor = System.Drawing.Color.White
        Me.cursettPanel.Appearance = Appearance125
        Me.cursettPanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'cursettPanel.ClientArea
        '
        Me.cursettPanel.ClientArea.Controls.Add(Me.curSettlbl)
        Me.cursettPanel.ClientArea.Controls.Add(Me.curSettlbl1)
        Me.cursettPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.cursettPanel.Location = New System.Drawing.Point(0, 0)
        Me.cursettPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.cursettPanel.Name = "cursettPanel"
        Me.cursettPanel.Size = New System.Drawing.Size(300, 692)
        Me.cursettPanel.TabIndex = 0
        '
        'curSettlbl
        '
        Appearance126.BackColor = System.Drawing.Color.White
        Appearance126.FontData.Name = "Arial Black"
        Appearance126.FontData.SizeInPoints = 12.0!
        Appearance126.ForeColor = System.Drawing.Color.Black
        Appearance126.TextHAlignAsString = "Left"
        Appearance126.TextVAlignAsString = "Middle"
        Me.curSettlbl.Appearance = Appearance126
        Me.curSettlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.curSettlbl.Location = New System.Drawing.Point(0, 0)
        Me.curSettlbl.Margin = New System.Windows.Forms.Padding(4)
        Me.curSettlbl.Name = "curSettlbl"
        Me.curSettlbl.Size = New System.Drawing.Size(298, 60)
        Me.curSettlbl.TabIndex = 6
        Me.curSettlbl.Text = "Settings"
        '
        'curSettlbl1
        '
        Appearance127.FontData.BoldAsString = "False"
        Appearance127.FontData.Name = "Segoe UI"
        Appearance127.FontData.SizeInPoints = 9.0!
        Appearance127.TextHAlignAsString = "Left"
        Appearance127.TextVAlignAsString = "Top"
        Me.curSettlbl1.Appearance = Appearance127
        Me.curSettlbl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.curSettlbl1.Location = New System.Drawing.Point(0, 60)
        Me.curSettlbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.curSettlbl1.Name = "curSettlbl1"
        Me.curSettlbl1.Size = New System.Drawing.Size(275, 111)
        Me.curSettlbl1.TabIndex = 5
        Me.curSettlbl1.Text = "Current settings used to calculate your WQI values. This will be included in exported data."
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.AutoScroll = True
        Me.UltraTabPageControl1.Controls.Add(Me.exportpanel)
        Me.UltraTabPageControl1.Controls.Add(Me.ExpExcelbtn)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(1145, 692)
        '
        'exportpanel
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Me.exportpanel.Appearance = Appearance3
        Me.exportpanel.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        '
        'exportpanel.ClientArea
        '
        Me.exportpanel.ClientArea.Controls.Add(Me.exportlbl1)
        Me.exportpanel.ClientArea.Controls.Add(Me.Exportlbl)
        Me.exportpanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.exportpanel.Location = New System.Drawing.Point(0, 0)
        Me.exportpanel.Margin = New System.Windows.Forms.Padding(4)
        Me.exportpanel.Name = "exportpanel"
        Me.exportpanel.Size = New System.Drawing.Size(324, 692)
        Me.exportpanel.TabIndex = 59
        '
        'exportlbl1
        '
        Appearance4.FontData.BoldAsString = "False"
        Appearance4.FontData.Name = "Segoe UI"
        Appearance4.FontData.SizeInPoints = 9.0!
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Top"
        Me.exportlbl1.Appearance = Appearance4
        Me.exportlbl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exportlbl1.Location = New System.Drawing.Point(0, 60)
        Me.exportlbl1.Margin = New System.Windows.Forms.Padding(4)
        Me.exportlbl1.Name = "exportlbl1"
        Me.exportlbl1.Size = New System.Drawing.Size(316, 126)
        Me.exportlbl1.TabIndex = 5
        Me.exportlbl1.Text = "Export WQI results and all data used and generated by the calculator to an Excel workbook."
        '
        'Exportlbl
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.FontData.Name = "Arial Black"
        Appearance5.FontData.SizeInPoints = 12.0!
        Appearance5.ForeColor = System.Drawing.Color.Black
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.Exportlbl.Appearance = Appearance5
        Me.Exportlbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.Exportlbl.Location = New System.Drawing.Point(0, 0)
        Me.Exportlbl.Margin = New System.Windows.Forms.Padding(4)
        Me.Exportlbl.Name = "Exportlbl"
        Me.Exportlbl.Size = New System.Drawing.Size(322, 60)
        Me.Exportlbl.TabIndex = 4
        Me.Exportlbl.Text = "Export Data"
        '
        'ExpExcelbtn
        '
        Appearance6.BackColor = System.Drawing.Color.Silver
        Appearance6.FontData.BoldAsString = "True"
        Appearance6.FontData.Name = "Arial"
        Appearance6.FontData.SizeInPoints = 12.0!
        Me.ExpExcelbtn.Appearance = Appearance6
        Me.ExpExcelbtn.AutoSize = True
        Me.ExpExcelbtn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpExcelbtn.Location = New System.Drawing.Point(347, 21)
        Me.ExpExcelbtn.Margin = New System.Windows.Forms.Padding(4)
        Me.ExpExcelbtn.MaximumSize = New System.Drawing.Size(533, 62)
        Me.ExpExcelbtn.Name = "ExpExcelbtn"
        Me.ExpExcelbtn.Size = New System.Drawing.Size(185, 35)
        Me.ExpExcelbtn.TabIndex = 58
        Me.ExpExcelbtn.Text = "Create export file"
        Me.ExpExcelbtn.Visible = False
        '
        'NORTEMEXMenu
        '
        Me.NORTEMEXMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.NORTEMEXMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.NORTEMEXMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.NORTEMEXMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StepsToolStripMenuItem, Me.LanguageToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.NORTEMEXMenu.Location = New System.Drawing.Point(0, 80)
        Me.NORTEMEXMenu.Name = "NORTEMEXMenu"
        Me.NORTEMEXMenu.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.NORTEMEXMenu.Size = New System.Drawing.Size(1381, 28)
        Me.NORTEMEXMenu.TabIndex = 2
        '
        'StepsToolStripMenuItem
        '
        Me.StepsToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.StepsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportDataToolStripMenuItem, Me.SelectGuidelinesToolStripMenuItem, Me.MatchParametersToolStripMenuItem, Me.SelectIndexPeriodToolStripMenuItem, Me.CalculateWQIToolStripMenuItem, Me.CalculateCIoptionalToolStripMenuItem, Me.CurrentSettingsToolStripMenuItem, Me.ExportDataToolStripMenuItem})
        Me.StepsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.StepsToolStripMenuItem.Name = "StepsToolStripMenuItem"
        Me.StepsToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.StepsToolStripMenuItem.Size = New System.Drawing.Size(59, 24)
        Me.StepsToolStripMenuItem.Text = "Steps"
        '
        'ImportDataToolStripMenuItem
        '
        Me.ImportDataToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ImportDataToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ImportDataToolStripMenuItem.Name = "ImportDataToolStripMenuItem"
        Me.ImportDataToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.ImportDataToolStripMenuItem.Text = "Import Data"
        '
        'SelectGuidelinesToolStripMenuItem
        '
        Me.SelectGuidelinesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.SelectGuidelinesToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.SelectGuidelinesToolStripMenuItem.Name = "SelectGuidelinesToolStripMenuItem"
        Me.SelectGuidelinesToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.SelectGuidelinesToolStripMenuItem.Text = "Select Guidelines"
        '
        'MatchParametersToolStripMenuItem
        '
        Me.MatchParametersToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.MatchParametersToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.MatchParametersToolStripMenuItem.Name = "MatchParametersToolStripMenuItem"
        Me.MatchParametersToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.MatchParametersToolStripMenuItem.Text = "Match Parameters"
        '
        'SelectIndexPeriodToolStripMenuItem
        '
        Me.SelectIndexPeriodToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.SelectIndexPeriodToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.SelectIndexPeriodToolStripMenuItem.Name = "SelectIndexPeriodToolStripMenuItem"
        Me.SelectIndexPeriodToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.SelectIndexPeriodToolStripMenuItem.Text = "Select Index Period"
        '
        'CalculateWQIToolStripMenuItem
        '
        Me.CalculateWQIToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.CalculateWQIToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CalculateWQIToolStripMenuItem.Name = "CalculateWQIToolStripMenuItem"
        Me.CalculateWQIToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.CalculateWQIToolStripMenuItem.Text = "Calculate WQI"
        '
        'CalculateCIoptionalToolStripMenuItem
        '
        Me.CalculateCIoptionalToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.CalculateCIoptionalToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CalculateCIoptionalToolStripMenuItem.Name = "CalculateCIoptionalToolStripMenuItem"
        Me.CalculateCIoptionalToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.CalculateCIoptionalToolStripMenuItem.Text = "Calculate CI (optional)"
        '
        'CurrentSettingsToolStripMenuItem
        '
        Me.CurrentSettingsToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.CurrentSettingsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CurrentSettingsToolStripMenuItem.Name = "CurrentSettingsToolStripMenuItem"
        Me.CurrentSettingsToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.CurrentSettingsToolStripMenuItem.Text = "Current Settings"
        '
        'ExportDataToolStripMenuItem
        '
        Me.ExportDataToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.ExportDataToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ExportDataToolStripMenuItem.Name = "ExportDataToolStripMenuItem"
        Me.ExportDataToolStripMenuItem.Size = New System.Drawing.Size(233, 24)
        Me.ExportDataToolStripMenuItem.Text = "Export Data"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.FrenchToolStripMenuItem})
        Me.LanguageToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(89, 24)
        Me.LanguageToolStripMenuItem.Text = "Language"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.EnglishToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'FrenchToolStripMenuItem
        '
        Me.FrenchToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.FrenchToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.FrenchToolStripMenuItem.Name = "FrenchToolStripMenuItem"
        Me.FrenchToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.FrenchToolStripMenuItem.Text = "Français"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.UsingCalculatorToolStripMenuItem, Me.CIInstallToolStripMenuItem, Me.DisclaimerToolStripMenuItem, Me.AcknowledgementsToolStripMenuItem})
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.AboutToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(416, 24)
        Me.AboutToolStripMenuItem.Text = "About The Calculator"
        '
        'UsingCalculatorToolStripMenuItem
        '
        Me.UsingCalculatorToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.UsingCalculatorToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.UsingCalculatorToolStripMenuItem.Name = "UsingCalculatorToolStripMenuItem"
        Me.UsingCalculatorToolStripMenuItem.Size = New System.Drawing.Size(416, 24)
        Me.UsingCalculatorToolStripMenuItem.Text = "Using the WQI Calculator"
        '
        'CIInstallToolStripMenuItem
        '
        Me.CIInstallToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.CIInstallToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CIInstallToolStripMenuItem.Name = "CIInstallToolStripMenuItem"
        Me.CIInstallToolStripMenuItem.Size = New System.Drawing.Size(416, 24)
        Me.CIInstallToolStripMenuItem.Text = "Installation instructions for Confidence Intervals"
        '
        'DisclaimerToolStripMenuItem
        '
        Me.DisclaimerToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.DisclaimerToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.DisclaimerToolStripMenuItem.Name = "DisclaimerToolStripMenuItem"
        Me.DisclaimerToolStripMenuItem.Size = New System.Drawing.Size(416, 24)
        Me.DisclaimerToolStripMenuItem.Text = "Disclaimer"
        '
        'AcknowledgementsToolStripMenuItem
        '
        Me.AcknowledgementsToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Me.AcknowledgementsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.AcknowledgementsToolStripMenuItem.Name = "AcknowledgementsToolStripMenuItem"
        Me.AcknowledgementsToolStripMenuItem.Size = New System.Drawing.Size(416, 24)
        Me.AcknowledgementsToolStripMenuItem.Text = "Acknowledgements"
        '
        'SaveFDExcel
        '
        Me.SaveFDExcel.AddExtension = False
        Me.SaveFDExcel.CreatePrompt = True
        Me.SaveFDExcel.SupportMultiDottedExtensions = True
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularSolid
        Me.UltraGroupBox1.Controls.Add(Me.WQIUTC)
        Me.UltraGroupBox1.Controls.Add(Me.NORTEMEXMenu)
        Me.UltraGroupBox1.Controls.Add(Me.titlelbl)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.HeaderBorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(1381, 804)
        Me.UltraGroupBox1.TabIndex = 4
        '
        'WQIUTC
        '
        Appearance7.BackColor = System.Drawing.Color.LightGray
        Me.WQIUTC.ActiveTabAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.Color.LightGray
        Appearance8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(77, Byte), Integer))
        Appearance8.FontData.Name = "Segoe UI"
        Appearance8.FontData.SizeInPoints = 9.0!
        Appearance8.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance8.TextHAlignAsString = "Center"
        Appearance8.TextVAlignAsString = "Middle"
        Me.WQIUTC.Appearance = Appearance8
        Appearance9.BackColor = System.Drawing.Color.LightGray
        Me.WQIUTC.ClientAreaAppearance = Appearance9
        Me.WQIUTC.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl1)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl2)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl3)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl4)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl5)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl6)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl7)
        Me.WQIUTC.Controls.Add(Me.UltraTabPageControl8)
        Me.WQIUTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WQIUTC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WQIUTC.ImageSize = New System.Drawing.Size(32, 32)
        Me.WQIUTC.Location = New System.Drawing.Point(0, 108)
        Me.WQIUTC.Margin = New System.Windows.Forms.Padding(4)
        Me.WQIUTC.MinTabWidth = 50
        Me.WQIUTC.Name = "WQIUTC"
        Appearance10.BackColor = System.Drawing.Color.LightGray
        Me.WQIUTC.SelectedTabAppearance = Appearance10
        Me.WQIUTC.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.WQIUTC.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.WQIUTC.Size = New System.Drawing.Size(1381, 696)
        Me.WQIUTC.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.OneNote
        Me.WQIUTC.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Appearance11.BackColor = System.Drawing.Color.White
        Appearance11.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Top
        Appearance11.TextHAlignAsString = "Left"
        Appearance11.TextVAlignAsString = "Top"
        Me.WQIUTC.TabHeaderAreaAppearance = Appearance11
        Me.WQIUTC.TabIndex = 4
        Me.WQIUTC.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowCompressed
        Me.WQIUTC.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
        Appearance12.FontData.UnderlineAsString = "True"
        UltraTab2.ActiveAppearance = Appearance12
        Appearance14.FontData.Name = "Microsoft Sans Serif"
        Appearance14.FontData.SizeInPoints = 9.0!
        Appearance14.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance14.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance14.TextHAlignAsString = "Left"
        Appearance14.TextVAlignAsString = "Middle"
        UltraTab2.Appearance = Appearance14
        UltraTab2.TabPage = Me.UltraTabPageControl8
        UltraTab2.Text = "Import Data"
        Appearance15.FontData.UnderlineAsString = "True"
        UltraTab15.ActiveAppearance = Appearance15
        Appearance16.FontData.Name = "Microsoft Sans Serif"
        Appearance16.FontData.SizeInPoints = 9.0!
        Appearance16.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance16.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance16.TextHAlignAsString = "Left"
        Appearance16.TextVAlignAsString = "Middle"
        UltraTab15.Appearance = Appearance16
        UltraTab15.TabPage = Me.UltraTabPageControl7
        UltraTab15.Text = "Select Guidelines"
        Appearance17.FontData.UnderlineAsString = "True"
        UltraTab12.ActiveAppearance = Appearance17
        Appearance18.FontData.Name = "Microsoft Sans Serif"
        Appearance18.FontData.SizeInPoints = 9.0!
        Appearance18.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance18.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance18.TextHAlignAsString = "Left"
        Appearance18.TextVAlignAsString = "Middle"
        UltraTab12.Appearance = Appearance18
        UltraTab12.TabPage = Me.UltraTabPageControl6
        UltraTab12.Text = "Match Parameters"
        Appearance19.BackColor = System.Drawing.Color.LightGray
        Appearance19.FontData.UnderlineAsString = "True"
        UltraTab11.ActiveAppearance = Appearance19
        Appearance20.BackColor = System.Drawing.Color.LightGray
        Appearance20.FontData.Name = "Microsoft Sans Serif"
        Appearance20.FontData.SizeInPoints = 9.0!
        Appearance20.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance20.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance20.TextHAlignAsString = "Left"
        Appearance20.TextVAlignAsString = "Middle"
        UltraTab11.Appearance = Appearance20
        Appearance21.BackColor = System.Drawing.Color.LightGray
        UltraTab11.ClientAreaAppearance = Appearance21
        Appearance22.BackColor = System.Drawing.Color.LightGray
        UltraTab11.SelectedAppearance = Appearance22
        UltraTab11.TabPage = Me.UltraTabPageControl5
        UltraTab11.Text = "Select Index Period"
        Appearance23.FontData.UnderlineAsString = "True"
        UltraTab10.ActiveAppearance = Appearance23
        Appearance25.FontData.Name = "Microsoft Sans Serif"
        Appearance25.FontData.SizeInPoints = 9.0!
        Appearance25.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance25.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance25.TextHAlignAsString = "Left"
        Appearance25.TextVAlignAsString = "Middle"
        UltraTab10.Appearance = Appearance25
        UltraTab10.TabPage = Me.UltraTabPageControl4
        UltraTab10.Text = "Calculate WQI"
        Appearance26.FontData.UnderlineAsString = "True"
        UltraTab9.ActiveAppearance = Appearance26
        Appearance27.FontData.Name = "Microsoft Sans Serif"
        Appearance27.FontData.SizeInPoints = 9.0!
        Appearance27.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance27.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance27.TextHAlignAsString = "Left"
        Appearance27.TextVAlignAsString = "Middle"
        UltraTab9.Appearance = Appearance27
        UltraTab9.TabPage = Me.UltraTabPageControl3
        UltraTab9.Text = "Calculate CI"
        Appearance28.FontData.UnderlineAsString = "True"
        UltraTab8.ActiveAppearance = Appearance28
        Appearance29.FontData.Name = "Microsoft Sans Serif"
        Appearance29.FontData.SizeInPoints = 9.0!
        Appearance29.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance29.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance29.TextHAlignAsString = "Left"
        Appearance29.TextVAlignAsString = "Middle"
        UltraTab8.Appearance = Appearance29
        UltraTab8.TabPage = Me.UltraTabPageControl2
        UltraTab8.Text = "Current Settings"
        Appearance30.FontData.UnderlineAsString = "True"
        UltraTab1.ActiveAppearance = Appearance30
        Appearance31.FontData.Name = "Microsoft Sans Serif"
        Appearance31.FontData.SizeInPoints = 9.0!
        Appearance31.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance31.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance31.TextHAlignAsString = "Left"
        Appearance31.TextVAlignAsString = "Middle"
        UltraTab1.Appearance = Appearance31
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Export Data"
        Me.WQIUTC.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2, UltraTab15, UltraTab12, UltraTab11, UltraTab10, UltraTab9, UltraTab8, UltraTab1})
        Me.WQIUTC.TabSize = New System.Drawing.Size(100, 230)
        Me.WQIUTC.TabsPerRow = 9
        Me.WQIUTC.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.WQIUTC.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1145, 692)
        '
        'titlelbl
        '
        Appearance32.BackColor = System.Drawing.Color.Transparent
        Appearance32.FontData.Name = "Aharoni"
        Appearance32.FontData.SizeInPoints = 7.5!
        Appearance32.ForeColor = System.Drawing.Color.Transparent
        Appearance32.ImageBackground = CType(resources.GetObject("Appearance127.ImageBackground"), System.Drawing.Image)
        Me.titlelbl.Appearance = Appearance32
        Me.titlelbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.titlelbl.ImageSize = New System.Drawing.Size(0, 0)
        Me.titlelbl.Location = New System.Drawing.Point(0, 0)
        Me.titlelbl.Margin = New System.Windows.Forms.Padding(4)
        Me.titlelbl.Name = "titlelbl"
        Me.titlelbl.Size = New System.Drawing.Size(1381, 80)
        Me.titlelbl.TabIndex = 3
        '
        'SaveFileDialogCSV
        '
        Me.SaveFileDialogCSV.AddExtension = False
        Me.SaveFileDialogCSV.CreatePrompt = True
        Me.SaveFileDialogCSV.SupportMultiDottedExtensions = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScrollMargin = New System.Drawing.Size(5, 0)
        Me.AutoSize = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1381, 804)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MainMenuStrip = Me.NORTEMEXMenu
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(1399, 849)
        Me.Name = "Form1"
        Me.Text = "NORTEMEX Calculator"
        Me.UltraTabPageControl13.ResumeLayout(False)
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl14.ResumeLayout(False)
        CType(Me.dgGL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl9.ResumeLayout(False)
        CType(Me.dgwqi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dglogic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl10.ResumeLayout(False)
        CType(Me.dgParOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl11.ResumeLayout(False)
        CType(Me.dgDataOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl15.ResumeLayout(False)
        CType(Me.dgCIRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl16.ResumeLayout(False)
        CType(Me.dgCIInputData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl8.PerformLayout()
        CType(Me.WQIDataTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WQIDataTab.ResumeLayout(False)
        Me.importPanel.ClientArea.ResumeLayout(False)
        Me.importPanel.ClientArea.PerformLayout()
        Me.importPanel.ResumeLayout(False)
        Me.importPanel.PerformLayout()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl7.PerformLayout()
        CType(Me.WQIGLTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WQIGLTab.ResumeLayout(False)
        Me.glPanel.ClientArea.ResumeLayout(False)
        Me.glPanel.ClientArea.PerformLayout()
        Me.glPanel.ResumeLayout(False)
        Me.glPanel.PerformLayout()
        Me.glsc.Panel1.ResumeLayout(False)
        Me.glsc.Panel1.PerformLayout()
        Me.glsc.Panel2.ResumeLayout(False)
        Me.glsc.Panel2.PerformLayout()
        CType(Me.glsc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.glsc.ResumeLayout(False)
        CType(Me.GLselectchk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl6.PerformLayout()
        CType(Me.pmgroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pmgroup.ResumeLayout(False)
        Me.pmsc.Panel1.ResumeLayout(False)
        Me.pmsc.Panel2.ResumeLayout(False)
        CType(Me.pmsc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pmsc.ResumeLayout(False)
        CType(Me.dgPMAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pmpanel.ClientArea.ResumeLayout(False)
        Me.pmpanel.ClientArea.PerformLayout()
        Me.pmpanel.ResumeLayout(False)
        Me.pmpanel.PerformLayout()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.startDtcal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.enddtcal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndexPeriodOpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.indperpanel.ClientArea.ResumeLayout(False)
        Me.indperpanel.ResumeLayout(False)
        Me.indperpanel.PerformLayout()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        CType(Me.WQIResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WQIResults.ResumeLayout(False)
        Me.calcWQIpanel.ClientArea.ResumeLayout(False)
        Me.calcWQIpanel.ResumeLayout(False)
        Me.calcWQIpanel.PerformLayout()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.CITab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CITab.ResumeLayout(False)
        Me.CIpanel.ClientArea.ResumeLayout(False)
        Me.CIpanel.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.DetLimitOpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.cssc.Panel1.ResumeLayout(False)
        Me.cssc.Panel2.ResumeLayout(False)
        CType(Me.cssc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cssc.ResumeLayout(False)
        CType(Me.dgPMAll1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cursettPanel.ClientArea.ResumeLayout(False)
        Me.cursettPanel.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.exportpanel.ClientArea.ResumeLayout(False)
        Me.exportpanel.ResumeLayout(False)
        Me.NORTEMEXMenu.ResumeLayout(False)
        Me.NORTEMEXMenu.PerformLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.WQIUTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WQIUTC.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
