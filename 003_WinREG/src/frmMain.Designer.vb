<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mtFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnubutlaunch0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubutlaunch1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCancelLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTerminateAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTerminateServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch09 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLaunch10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtOpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetupWinREG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerbindungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSprache = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPosReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSetupCC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mpTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuConnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConnRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.panMain = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTitelWinREG = New System.Windows.Forms.Label()
        Me.butLaunch08 = New System.Windows.Forms.Button()
        Me.butLaunch09 = New System.Windows.Forms.Button()
        Me.txtTitelRegView = New System.Windows.Forms.Label()
        Me.butLaunch02 = New System.Windows.Forms.Button()
        Me.butLaunch03 = New System.Windows.Forms.Button()
        Me.txtTitelTM = New System.Windows.Forms.Label()
        Me.butLaunch04 = New System.Windows.Forms.Button()
        Me.butLaunch05 = New System.Windows.Forms.Button()
        Me.txtTitelTools = New System.Windows.Forms.Label()
        Me.butLaunch06 = New System.Windows.Forms.Button()
        Me.butLaunch07 = New System.Windows.Forms.Button()
        Me.butLaunch10 = New System.Windows.Forms.Button()
        Me.txtTitelDesktop = New System.Windows.Forms.Label()
        Me.butLaunch00 = New System.Windows.Forms.Button()
        Me.butLaunch01 = New System.Windows.Forms.Button()
        Me.fraTest1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.picGrpTitleWinREG = New System.Windows.Forms.PictureBox()
        Me.picGrpTitleRegView = New System.Windows.Forms.PictureBox()
        Me.picGrpTitleTM = New System.Windows.Forms.PictureBox()
        Me.picGrpTitleService = New System.Windows.Forms.PictureBox()
        Me.picGrpTitleDesktop = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.fraTest1.SuspendLayout()
        CType(Me.picGrpTitleWinREG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGrpTitleRegView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGrpTitleTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGrpTitleService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGrpTitleDesktop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mtFile, Me.mtStart, Me.mtOpt, Me.mtHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(840, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mtFile
        '
        Me.mtFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunToolStripMenuItem, Me.ToolStripMenuItem1, Me.mnubutlaunch0, Me.mnubutlaunch1, Me.mnuCancelLoad, Me.ToolStripSeparator1, Me.mnuTerminateAll, Me.mnuTerminateServer, Me.ToolStripSeparator2, Me.mnuExit})
        Me.mtFile.Name = "mtFile"
        Me.mtFile.Size = New System.Drawing.Size(46, 20)
        Me.mtFile.Text = "Datei"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.RunToolStripMenuItem.Text = "Run:"
        Me.RunToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(205, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'mnubutlaunch0
        '
        Me.mnubutlaunch0.Name = "mnubutlaunch0"
        Me.mnubutlaunch0.Size = New System.Drawing.Size(208, 22)
        Me.mnubutlaunch0.Text = "Desktop Laden ..."
        '
        'mnubutlaunch1
        '
        Me.mnubutlaunch1.Name = "mnubutlaunch1"
        Me.mnubutlaunch1.Size = New System.Drawing.Size(208, 22)
        Me.mnubutlaunch1.Text = "Desktop Speichern ..."
        '
        'mnuCancelLoad
        '
        Me.mnuCancelLoad.Name = "mnuCancelLoad"
        Me.mnuCancelLoad.Size = New System.Drawing.Size(208, 22)
        Me.mnuCancelLoad.Text = "Desktop laden abbrechen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(205, 6)
        '
        'mnuTerminateAll
        '
        Me.mnuTerminateAll.Name = "mnuTerminateAll"
        Me.mnuTerminateAll.Size = New System.Drawing.Size(208, 22)
        Me.mnuTerminateAll.Text = "Alle REG-Apps beenden"
        '
        'mnuTerminateServer
        '
        Me.mnuTerminateServer.Name = "mnuTerminateServer"
        Me.mnuTerminateServer.Size = New System.Drawing.Size(208, 22)
        Me.mnuTerminateServer.Text = "Server beenden"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(205, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(208, 22)
        Me.mnuExit.Text = "Beenden"
        '
        'mtStart
        '
        Me.mtStart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLaunch09, Me.mnuLaunch08, Me.mnuLaunch03, Me.mnuLaunch02, Me.mnuLaunch04, Me.mnuLaunch05, Me.mnuLaunch06, Me.mnuLaunch07, Me.mnuLaunch10})
        Me.mtStart.Name = "mtStart"
        Me.mtStart.Size = New System.Drawing.Size(43, 20)
        Me.mtStart.Text = "Start"
        '
        'mnuLaunch09
        '
        Me.mnuLaunch09.Name = "mnuLaunch09"
        Me.mnuLaunch09.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch09.Text = "REGPara"
        '
        'mnuLaunch08
        '
        Me.mnuLaunch08.Name = "mnuLaunch08"
        Me.mnuLaunch08.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch08.Text = "Panel"
        '
        'mnuLaunch03
        '
        Me.mnuLaunch03.Name = "mnuLaunch03"
        Me.mnuLaunch03.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch03.Text = "RegView"
        '
        'mnuLaunch02
        '
        Me.mnuLaunch02.Name = "mnuLaunch02"
        Me.mnuLaunch02.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch02.Text = "Collector"
        '
        'mnuLaunch04
        '
        Me.mnuLaunch04.Name = "mnuLaunch04"
        Me.mnuLaunch04.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch04.Text = "Trafomonitoring TM"
        '
        'mnuLaunch05
        '
        Me.mnuLaunch05.Name = "mnuLaunch05"
        Me.mnuLaunch05.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch05.Text = "Trafomonitoring DM"
        '
        'mnuLaunch06
        '
        Me.mnuLaunch06.Name = "mnuLaunch06"
        Me.mnuLaunch06.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch06.Text = "Service"
        '
        'mnuLaunch07
        '
        Me.mnuLaunch07.Name = "mnuLaunch07"
        Me.mnuLaunch07.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch07.Text = "Terminal"
        '
        'mnuLaunch10
        '
        Me.mnuLaunch10.Name = "mnuLaunch10"
        Me.mnuLaunch10.Size = New System.Drawing.Size(184, 22)
        Me.mnuLaunch10.Text = "Login"
        '
        'mtOpt
        '
        Me.mtOpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetupWinREG, Me.mnuVerbindungen, Me.mnuSprache, Me.mnuPosReset, Me.ToolStripMenuItem2, Me.mnuSetupCC, Me.mpTest, Me.ToolStripSeparator3, Me.mnuConnSave, Me.mnuConnRestore})
        Me.mtOpt.Name = "mtOpt"
        Me.mtOpt.Size = New System.Drawing.Size(69, 20)
        Me.mtOpt.Text = "Optionen"
        '
        'mnuSetupWinREG
        '
        Me.mnuSetupWinREG.Name = "mnuSetupWinREG"
        Me.mnuSetupWinREG.Size = New System.Drawing.Size(238, 22)
        Me.mnuSetupWinREG.Text = "WinREG Konfiguration"
        '
        'mnuVerbindungen
        '
        Me.mnuVerbindungen.Name = "mnuVerbindungen"
        Me.mnuVerbindungen.Size = New System.Drawing.Size(238, 22)
        Me.mnuVerbindungen.Text = "Verbindungen"
        '
        'mnuSprache
        '
        Me.mnuSprache.Name = "mnuSprache"
        Me.mnuSprache.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuSprache.Size = New System.Drawing.Size(238, 22)
        Me.mnuSprache.Text = "Sprache"
        '
        'mnuPosReset
        '
        Me.mnuPosReset.Name = "mnuPosReset"
        Me.mnuPosReset.Size = New System.Drawing.Size(238, 22)
        Me.mnuPosReset.Text = "Positionen Reset"
        Me.mnuPosReset.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(235, 6)
        '
        'mnuSetupCC
        '
        Me.mnuSetupCC.Name = "mnuSetupCC"
        Me.mnuSetupCC.Size = New System.Drawing.Size(238, 22)
        Me.mnuSetupCC.Text = "Ansicht"
        '
        'mpTest
        '
        Me.mpTest.Name = "mpTest"
        Me.mpTest.Size = New System.Drawing.Size(238, 22)
        Me.mpTest.Text = "Test"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(235, 6)
        '
        'mnuConnSave
        '
        Me.mnuConnSave.Name = "mnuConnSave"
        Me.mnuConnSave.Size = New System.Drawing.Size(238, 22)
        Me.mnuConnSave.Text = "Verbindungen sichern"
        '
        'mnuConnRestore
        '
        Me.mnuConnRestore.Name = "mnuConnRestore"
        Me.mnuConnRestore.Size = New System.Drawing.Size(238, 22)
        Me.mnuConnRestore.Text = "Verbindungen wiederherstellen"
        '
        'mtHelp
        '
        Me.mtHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfo})
        Me.mtHelp.Name = "mtHelp"
        Me.mtHelp.Size = New System.Drawing.Size(44, 20)
        Me.mtHelp.Text = "Hilfe"
        '
        'mnuInfo
        '
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(95, 22)
        Me.mnuInfo.Text = "Info"
        '
        'panMain
        '
        Me.panMain.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.panMain.Controls.Add(Me.txtTitelWinREG)
        Me.panMain.Controls.Add(Me.butLaunch08)
        Me.panMain.Controls.Add(Me.butLaunch09)
        Me.panMain.Controls.Add(Me.txtTitelRegView)
        Me.panMain.Controls.Add(Me.butLaunch02)
        Me.panMain.Controls.Add(Me.butLaunch03)
        Me.panMain.Controls.Add(Me.txtTitelTM)
        Me.panMain.Controls.Add(Me.butLaunch04)
        Me.panMain.Controls.Add(Me.butLaunch05)
        Me.panMain.Controls.Add(Me.txtTitelTools)
        Me.panMain.Controls.Add(Me.butLaunch06)
        Me.panMain.Controls.Add(Me.butLaunch07)
        Me.panMain.Controls.Add(Me.butLaunch10)
        Me.panMain.Controls.Add(Me.txtTitelDesktop)
        Me.panMain.Controls.Add(Me.butLaunch00)
        Me.panMain.Controls.Add(Me.butLaunch01)
        Me.panMain.Controls.Add(Me.fraTest1)
        Me.panMain.Controls.Add(Me.picGrpTitleWinREG)
        Me.panMain.Controls.Add(Me.picGrpTitleRegView)
        Me.panMain.Controls.Add(Me.picGrpTitleTM)
        Me.panMain.Controls.Add(Me.picGrpTitleService)
        Me.panMain.Controls.Add(Me.picGrpTitleDesktop)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 24)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(840, 484)
        Me.panMain.TabIndex = 0
        '
        'txtTitelWinREG
        '
        Me.txtTitelWinREG.BackColor = System.Drawing.Color.Transparent
        Me.txtTitelWinREG.Font = New System.Drawing.Font("Segoe UI", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitelWinREG.ForeColor = System.Drawing.Color.White
        Me.txtTitelWinREG.Location = New System.Drawing.Point(7, 7)
        Me.txtTitelWinREG.Margin = New System.Windows.Forms.Padding(7)
        Me.txtTitelWinREG.Name = "txtTitelWinREG"
        Me.txtTitelWinREG.Padding = New System.Windows.Forms.Padding(20, 40, 20, 0)
        Me.txtTitelWinREG.Size = New System.Drawing.Size(160, 80)
        Me.txtTitelWinREG.TabIndex = 36
        Me.txtTitelWinREG.Text = "WinREG"
        '
        'butLaunch08
        '
        Me.butLaunch08.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch08.BackgroundImage = My.Resources.Resources.panel
        Me.butLaunch08.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch08.FlatAppearance.BorderSize = 0
        Me.butLaunch08.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch08.Location = New System.Drawing.Point(181, 7)
        Me.butLaunch08.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch08.Name = "butLaunch08"
        Me.butLaunch08.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch08.TabIndex = 26
        Me.butLaunch08.Text = " "
        Me.butLaunch08.UseVisualStyleBackColor = False
        '
        'butLaunch09
        '
        Me.butLaunch09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch09.BackgroundImage = My.Resources.Resources.para
        Me.butLaunch09.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch09.FlatAppearance.BorderSize = 0
        Me.butLaunch09.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch09.Location = New System.Drawing.Point(275, 7)
        Me.butLaunch09.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch09.Name = "butLaunch09"
        Me.butLaunch09.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch09.TabIndex = 27
        Me.butLaunch09.UseVisualStyleBackColor = False
        '
        'txtTitelRegView
        '
        Me.txtTitelRegView.BackColor = System.Drawing.Color.Transparent
        Me.txtTitelRegView.Font = New System.Drawing.Font("Segoe UI", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitelRegView.ForeColor = System.Drawing.Color.White
        Me.txtTitelRegView.Location = New System.Drawing.Point(369, 7)
        Me.txtTitelRegView.Margin = New System.Windows.Forms.Padding(7)
        Me.txtTitelRegView.Name = "txtTitelRegView"
        Me.txtTitelRegView.Padding = New System.Windows.Forms.Padding(20, 40, 20, 0)
        Me.txtTitelRegView.Size = New System.Drawing.Size(160, 80)
        Me.txtTitelRegView.TabIndex = 37
        Me.txtTitelRegView.Text = "REGView"
        '
        'butLaunch02
        '
        Me.butLaunch02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch02.BackgroundImage = My.Resources.Resources.collector
        Me.butLaunch02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch02.FlatAppearance.BorderSize = 0
        Me.butLaunch02.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch02.Location = New System.Drawing.Point(543, 7)
        Me.butLaunch02.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch02.Name = "butLaunch02"
        Me.butLaunch02.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch02.TabIndex = 28
        Me.butLaunch02.UseVisualStyleBackColor = False
        '
        'butLaunch03
        '
        Me.butLaunch03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch03.BackgroundImage = My.Resources.Resources.regview
        Me.butLaunch03.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch03.FlatAppearance.BorderSize = 0
        Me.butLaunch03.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch03.Location = New System.Drawing.Point(637, 7)
        Me.butLaunch03.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch03.Name = "butLaunch03"
        Me.butLaunch03.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch03.TabIndex = 29
        Me.butLaunch03.UseVisualStyleBackColor = False
        '
        'txtTitelTM
        '
        Me.txtTitelTM.BackColor = System.Drawing.Color.Transparent
        Me.txtTitelTM.Font = New System.Drawing.Font("Segoe UI", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitelTM.ForeColor = System.Drawing.Color.White
        Me.txtTitelTM.Location = New System.Drawing.Point(7, 101)
        Me.txtTitelTM.Margin = New System.Windows.Forms.Padding(7)
        Me.txtTitelTM.Name = "txtTitelTM"
        Me.txtTitelTM.Padding = New System.Windows.Forms.Padding(20, 40, 20, 0)
        Me.txtTitelTM.Size = New System.Drawing.Size(160, 80)
        Me.txtTitelTM.TabIndex = 38
        Me.txtTitelTM.Text = "TM"
        '
        'butLaunch04
        '
        Me.butLaunch04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch04.BackgroundImage = My.Resources.Resources.trafomonitoring_tm
        Me.butLaunch04.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch04.FlatAppearance.BorderSize = 0
        Me.butLaunch04.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch04.Location = New System.Drawing.Point(181, 101)
        Me.butLaunch04.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch04.Name = "butLaunch04"
        Me.butLaunch04.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch04.TabIndex = 30
        Me.butLaunch04.UseVisualStyleBackColor = False
        '
        'butLaunch05
        '
        Me.butLaunch05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch05.BackgroundImage = My.Resources.Resources.trafomonitoring_dm
        Me.butLaunch05.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch05.FlatAppearance.BorderSize = 0
        Me.butLaunch05.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch05.Location = New System.Drawing.Point(275, 101)
        Me.butLaunch05.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch05.Name = "butLaunch05"
        Me.butLaunch05.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch05.TabIndex = 31
        Me.butLaunch05.UseVisualStyleBackColor = False
        '
        'txtTitelTools
        '
        Me.txtTitelTools.BackColor = System.Drawing.Color.Transparent
        Me.txtTitelTools.Font = New System.Drawing.Font("Segoe UI", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitelTools.ForeColor = System.Drawing.Color.White
        Me.txtTitelTools.Location = New System.Drawing.Point(369, 101)
        Me.txtTitelTools.Margin = New System.Windows.Forms.Padding(7)
        Me.txtTitelTools.Name = "txtTitelTools"
        Me.txtTitelTools.Padding = New System.Windows.Forms.Padding(20, 40, 20, 0)
        Me.txtTitelTools.Size = New System.Drawing.Size(160, 80)
        Me.txtTitelTools.TabIndex = 39
        Me.txtTitelTools.Text = "Tools"
        '
        'butLaunch06
        '
        Me.butLaunch06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch06.BackgroundImage = My.Resources.Resources.service
        Me.butLaunch06.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch06.FlatAppearance.BorderSize = 0
        Me.butLaunch06.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch06.Location = New System.Drawing.Point(543, 101)
        Me.butLaunch06.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch06.Name = "butLaunch06"
        Me.butLaunch06.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch06.TabIndex = 32
        Me.butLaunch06.UseVisualStyleBackColor = False
        '
        'butLaunch07
        '
        Me.butLaunch07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch07.BackgroundImage = My.Resources.Resources.terminal
        Me.butLaunch07.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch07.FlatAppearance.BorderSize = 0
        Me.butLaunch07.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch07.Location = New System.Drawing.Point(637, 101)
        Me.butLaunch07.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch07.Name = "butLaunch07"
        Me.butLaunch07.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch07.TabIndex = 33
        Me.butLaunch07.UseVisualStyleBackColor = False
        '
        'butLaunch10
        '
        Me.butLaunch10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLaunch10.BackgroundImage = My.Resources.Resources.login_w8
        Me.butLaunch10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch10.FlatAppearance.BorderSize = 0
        Me.butLaunch10.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch10.Location = New System.Drawing.Point(731, 101)
        Me.butLaunch10.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch10.Name = "butLaunch10"
        Me.butLaunch10.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch10.TabIndex = 42
        Me.butLaunch10.UseVisualStyleBackColor = False
        '
        'txtTitelDesktop
        '
        Me.txtTitelDesktop.BackColor = System.Drawing.Color.Transparent
        Me.txtTitelDesktop.Font = New System.Drawing.Font("Segoe UI", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitelDesktop.ForeColor = System.Drawing.Color.White
        Me.txtTitelDesktop.Location = New System.Drawing.Point(7, 195)
        Me.txtTitelDesktop.Margin = New System.Windows.Forms.Padding(7)
        Me.txtTitelDesktop.Name = "txtTitelDesktop"
        Me.txtTitelDesktop.Padding = New System.Windows.Forms.Padding(20, 40, 20, 0)
        Me.txtTitelDesktop.Size = New System.Drawing.Size(160, 80)
        Me.txtTitelDesktop.TabIndex = 40
        Me.txtTitelDesktop.Text = "Desktop"
        '
        'butLaunch00
        '
        Me.butLaunch00.BackColor = System.Drawing.Color.Green
        Me.butLaunch00.BackgroundImage = My.Resources.Resources.load
        Me.butLaunch00.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch00.FlatAppearance.BorderSize = 0
        Me.butLaunch00.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch00.Location = New System.Drawing.Point(181, 195)
        Me.butLaunch00.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch00.Name = "butLaunch00"
        Me.butLaunch00.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch00.TabIndex = 34
        Me.butLaunch00.UseVisualStyleBackColor = False
        '
        'butLaunch01
        '
        Me.butLaunch01.BackColor = System.Drawing.Color.Green
        Me.butLaunch01.BackgroundImage = My.Resources.Resources.save
        Me.butLaunch01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLaunch01.FlatAppearance.BorderSize = 0
        Me.butLaunch01.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.butLaunch01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLaunch01.Location = New System.Drawing.Point(275, 195)
        Me.butLaunch01.Margin = New System.Windows.Forms.Padding(7)
        Me.butLaunch01.Name = "butLaunch01"
        Me.butLaunch01.Size = New System.Drawing.Size(80, 80)
        Me.butLaunch01.TabIndex = 35
        Me.butLaunch01.UseVisualStyleBackColor = False
        '
        'fraTest1
        '
        Me.fraTest1.BackColor = System.Drawing.Color.Transparent
        Me.fraTest1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.fraTest1.Controls.Add(Me.Button2)
        Me.fraTest1.Controls.Add(Me.Button1)
        Me.fraTest1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTest1.ForeColor = System.Drawing.Color.White
        Me.fraTest1.Location = New System.Drawing.Point(365, 191)
        Me.fraTest1.Name = "fraTest1"
        Me.fraTest1.Size = New System.Drawing.Size(220, 123)
        Me.fraTest1.TabIndex = 41
        Me.fraTest1.TabStop = False
        Me.fraTest1.Text = "Tools"
        Me.fraTest1.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button2.BackgroundImage = My.Resources.Resources.login_w8
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(115, 25)
        Me.Button2.Margin = New System.Windows.Forms.Padding(7)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 80)
        Me.Button2.TabIndex = 44
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.BackgroundImage = My.Resources.Resources.terminal
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Maroon
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(21, 25)
        Me.Button1.Margin = New System.Windows.Forms.Padding(7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 80)
        Me.Button1.TabIndex = 43
        Me.Button1.UseVisualStyleBackColor = False
        '
        'picGrpTitleWinREG
        '
        Me.picGrpTitleWinREG.BackColor = System.Drawing.Color.Transparent
        Me.picGrpTitleWinREG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picGrpTitleWinREG.Image = My.Resources.Resources.titel_winreg
        Me.picGrpTitleWinREG.Location = New System.Drawing.Point(595, 195)
        Me.picGrpTitleWinREG.Margin = New System.Windows.Forms.Padding(7)
        Me.picGrpTitleWinREG.Name = "picGrpTitleWinREG"
        Me.picGrpTitleWinREG.Size = New System.Drawing.Size(200, 80)
        Me.picGrpTitleWinREG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGrpTitleWinREG.TabIndex = 8
        Me.picGrpTitleWinREG.TabStop = False
        Me.picGrpTitleWinREG.Visible = False
        '
        'picGrpTitleRegView
        '
        Me.picGrpTitleRegView.BackColor = System.Drawing.Color.Transparent
        Me.picGrpTitleRegView.Image = My.Resources.Resources.titel_regview
        Me.picGrpTitleRegView.Location = New System.Drawing.Point(7, 324)
        Me.picGrpTitleRegView.Margin = New System.Windows.Forms.Padding(7)
        Me.picGrpTitleRegView.Name = "picGrpTitleRegView"
        Me.picGrpTitleRegView.Size = New System.Drawing.Size(200, 80)
        Me.picGrpTitleRegView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGrpTitleRegView.TabIndex = 20
        Me.picGrpTitleRegView.TabStop = False
        Me.picGrpTitleRegView.Visible = False
        '
        'picGrpTitleTM
        '
        Me.picGrpTitleTM.BackColor = System.Drawing.Color.Transparent
        Me.picGrpTitleTM.Image = My.Resources.Resources.titel_tm
        Me.picGrpTitleTM.Location = New System.Drawing.Point(221, 324)
        Me.picGrpTitleTM.Margin = New System.Windows.Forms.Padding(7)
        Me.picGrpTitleTM.Name = "picGrpTitleTM"
        Me.picGrpTitleTM.Size = New System.Drawing.Size(200, 80)
        Me.picGrpTitleTM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGrpTitleTM.TabIndex = 19
        Me.picGrpTitleTM.TabStop = False
        Me.picGrpTitleTM.Visible = False
        '
        'picGrpTitleService
        '
        Me.picGrpTitleService.BackColor = System.Drawing.Color.Transparent
        Me.picGrpTitleService.Image = My.Resources.Resources.titel_tools
        Me.picGrpTitleService.Location = New System.Drawing.Point(435, 324)
        Me.picGrpTitleService.Margin = New System.Windows.Forms.Padding(7)
        Me.picGrpTitleService.Name = "picGrpTitleService"
        Me.picGrpTitleService.Size = New System.Drawing.Size(200, 80)
        Me.picGrpTitleService.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGrpTitleService.TabIndex = 18
        Me.picGrpTitleService.TabStop = False
        Me.picGrpTitleService.Visible = False
        '
        'picGrpTitleDesktop
        '
        Me.picGrpTitleDesktop.BackColor = System.Drawing.Color.Transparent
        Me.picGrpTitleDesktop.Image = My.Resources.Resources.titel_desktop
        Me.picGrpTitleDesktop.Location = New System.Drawing.Point(7, 418)
        Me.picGrpTitleDesktop.Margin = New System.Windows.Forms.Padding(7)
        Me.picGrpTitleDesktop.Name = "picGrpTitleDesktop"
        Me.picGrpTitleDesktop.Size = New System.Drawing.Size(200, 80)
        Me.picGrpTitleDesktop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGrpTitleDesktop.TabIndex = 24
        Me.picGrpTitleDesktop.TabStop = False
        Me.picGrpTitleDesktop.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(840, 508)
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "WinREG 4 Control Center"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.panMain.ResumeLayout(False)
        Me.fraTest1.ResumeLayout(False)
        CType(Me.picGrpTitleWinREG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGrpTitleRegView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGrpTitleTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGrpTitleService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGrpTitleDesktop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panMain As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mtFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picGrpTitleWinREG As System.Windows.Forms.PictureBox
    Friend WithEvents picGrpTitleService As System.Windows.Forms.PictureBox
    Friend WithEvents picGrpTitleTM As System.Windows.Forms.PictureBox
    Friend WithEvents picGrpTitleRegView As System.Windows.Forms.PictureBox
    Friend WithEvents mtOpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSprache As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSetupCC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetupWinREG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picGrpTitleDesktop As System.Windows.Forms.PictureBox
    Friend WithEvents mnubutlaunch0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubutlaunch1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCancelLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTerminateAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mtHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butLaunch08 As System.Windows.Forms.Button
    Friend WithEvents butLaunch09 As System.Windows.Forms.Button
    Friend WithEvents butLaunch02 As System.Windows.Forms.Button
    Friend WithEvents butLaunch03 As System.Windows.Forms.Button
    Friend WithEvents butLaunch04 As System.Windows.Forms.Button
    Friend WithEvents butLaunch05 As System.Windows.Forms.Button
    Friend WithEvents butLaunch06 As System.Windows.Forms.Button
    Friend WithEvents butLaunch07 As System.Windows.Forms.Button
    Friend WithEvents butLaunch00 As System.Windows.Forms.Button
    Friend WithEvents butLaunch01 As System.Windows.Forms.Button
    Friend WithEvents mtStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mpTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtTitelWinREG As System.Windows.Forms.Label
    Friend WithEvents txtTitelRegView As System.Windows.Forms.Label
    Friend WithEvents txtTitelTM As System.Windows.Forms.Label
    Friend WithEvents txtTitelTools As System.Windows.Forms.Label
    Friend WithEvents txtTitelDesktop As System.Windows.Forms.Label
    Friend WithEvents mnuVerbindungen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTerminateServer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraTest1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConnSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConnRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLaunch10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butLaunch10 As System.Windows.Forms.Button
    Friend WithEvents mnuPosReset As System.Windows.Forms.ToolStripMenuItem

End Class
