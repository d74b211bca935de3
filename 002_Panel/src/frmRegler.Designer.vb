<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegler
    Inherits frmPanelBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegler))
        Me.panHandAuto = New DevExpress.XtraEditors.PanelControl()
        Me.butHand = New DevExpress.XtraEditors.SimpleButton()
        Me.butAuto = New DevExpress.XtraEditors.SimpleButton()
        Me.butDown = New DevExpress.XtraEditors.SimpleButton()
        Me.butUp = New DevExpress.XtraEditors.SimpleButton()
        Me.butIconBar = New DevExpress.XtraEditors.SimpleButton()
        Me.txtLEDFu = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTest = New System.Windows.Forms.Label()
        Me.panIconBar = New System.Windows.Forms.FlowLayoutPanel()
        Me.picMPSelect = New System.Windows.Forms.PictureBox()
        Me.picViews = New System.Windows.Forms.PictureBox()
        Me.panButF = New System.Windows.Forms.Panel()
        Me.butF5 = New DevExpress.XtraEditors.SimpleButton()
        Me.butF4 = New DevExpress.XtraEditors.SimpleButton()
        Me.butF3 = New DevExpress.XtraEditors.SimpleButton()
        Me.butF2 = New DevExpress.XtraEditors.SimpleButton()
        Me.butF1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butRight = New DevExpress.XtraEditors.SimpleButton()
        Me.panLocRem = New DevExpress.XtraEditors.PanelControl()
        Me.butLocRem = New System.Windows.Forms.Button()
        Me.butMenu = New DevExpress.XtraEditors.SimpleButton()
        Me.butEnter = New DevExpress.XtraEditors.SimpleButton()
        Me.butEsc = New DevExpress.XtraEditors.SimpleButton()
        Me.butLeft = New DevExpress.XtraEditors.SimpleButton()
        Me.butLocRemAlt = New DevExpress.XtraEditors.SimpleButton()
        Me.txtStation = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.panFPfeil = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picPfeil1 = New System.Windows.Forms.PictureBox()
        Me.panDisplay = New System.Windows.Forms.Panel()
        Me.panStdLED = New System.Windows.Forms.Panel()
        CType(Me.panHandAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHandAuto.SuspendLayout()
        Me.panIconBar.SuspendLayout()
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picViews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panButF.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.panLocRem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLocRem.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panFPfeil.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPfeil1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panHandAuto
        '
        Me.panHandAuto.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panHandAuto.Appearance.Options.UseBackColor = True
        Me.panHandAuto.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panHandAuto.Controls.Add(Me.butHand)
        Me.panHandAuto.Controls.Add(Me.butAuto)
        Me.panHandAuto.Controls.Add(Me.butDown)
        Me.panHandAuto.Controls.Add(Me.butUp)
        Me.panHandAuto.Location = New System.Drawing.Point(29, 338)
        Me.panHandAuto.Name = "panHandAuto"
        Me.panHandAuto.Size = New System.Drawing.Size(144, 100)
        Me.panHandAuto.TabIndex = 28
        '
        'butHand
        '
        Me.butHand.Appearance.Font = New System.Drawing.Font("Wingdings 2", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butHand.Appearance.Options.UseFont = True
        Me.butHand.Location = New System.Drawing.Point(28, 57)
        Me.butHand.Name = "butHand"
        Me.butHand.Size = New System.Drawing.Size(49, 36)
        Me.butHand.TabIndex = 17
        Me.butHand.Text = "N"
        '
        'butAuto
        '
        Me.butAuto.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAuto.Appearance.Options.UseFont = True
        Me.butAuto.Location = New System.Drawing.Point(28, 7)
        Me.butAuto.Name = "butAuto"
        Me.butAuto.Size = New System.Drawing.Size(49, 36)
        Me.butAuto.TabIndex = 16
        Me.butAuto.Text = "Auto"
        '
        'butDown
        '
        Me.butDown.Appearance.Font = New System.Drawing.Font("Wingdings 3", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butDown.Appearance.Options.UseFont = True
        Me.butDown.Location = New System.Drawing.Point(87, 57)
        Me.butDown.Name = "butDown"
        Me.butDown.Size = New System.Drawing.Size(49, 36)
        Me.butDown.TabIndex = 19
        Me.butDown.Text = "q"
        '
        'butUp
        '
        Me.butUp.Appearance.Font = New System.Drawing.Font("Wingdings 3", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butUp.Appearance.Options.UseFont = True
        Me.butUp.Location = New System.Drawing.Point(87, 7)
        Me.butUp.Name = "butUp"
        Me.butUp.Size = New System.Drawing.Size(49, 36)
        Me.butUp.TabIndex = 18
        Me.butUp.Text = "p"
        '
        'butIconBar
        '
        Me.butIconBar.Appearance.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butIconBar.Appearance.Options.UseFont = True
        Me.butIconBar.Location = New System.Drawing.Point(0, 58)
        Me.butIconBar.Name = "butIconBar"
        Me.butIconBar.Size = New System.Drawing.Size(31, 14)
        Me.butIconBar.TabIndex = 27
        Me.butIconBar.Text = "s"
        '
        'txtLEDFu
        '
        Me.txtLEDFu.AutoSize = True
        Me.txtLEDFu.BackColor = System.Drawing.Color.Transparent
        Me.txtLEDFu.Location = New System.Drawing.Point(12, 322)
        Me.txtLEDFu.Name = "txtLEDFu"
        Me.txtLEDFu.Size = New System.Drawing.Size(39, 13)
        Me.txtLEDFu.TabIndex = 6
        Me.txtLEDFu.Text = "Label1"
        Me.txtLEDFu.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Label1"
        Me.Label2.Visible = False
        '
        'txtTest
        '
        Me.txtTest.AutoSize = True
        Me.txtTest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTest.Location = New System.Drawing.Point(233, 295)
        Me.txtTest.Name = "txtTest"
        Me.txtTest.Size = New System.Drawing.Size(41, 15)
        Me.txtTest.TabIndex = 5
        Me.txtTest.Text = "Label1"
        Me.txtTest.Visible = False
        '
        'panIconBar
        '
        Me.panIconBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panIconBar.BackgroundImage = My.Resources.Resources.HGIconBar3
        Me.panIconBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panIconBar.Controls.Add(Me.picMPSelect)
        Me.panIconBar.Controls.Add(Me.picViews)
        Me.panIconBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.panIconBar.Location = New System.Drawing.Point(0, 0)
        Me.panIconBar.Name = "panIconBar"
        Me.panIconBar.Size = New System.Drawing.Size(442, 49)
        Me.panIconBar.TabIndex = 1
        '
        'picMPSelect
        '
        Me.picMPSelect.Image = CType(resources.GetObject("picMPSelect.Image"), System.Drawing.Image)
        Me.picMPSelect.Location = New System.Drawing.Point(3, 3)
        Me.picMPSelect.Name = "picMPSelect"
        Me.picMPSelect.Size = New System.Drawing.Size(48, 48)
        Me.picMPSelect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMPSelect.TabIndex = 2
        Me.picMPSelect.TabStop = False
        '
        'picViews
        '
        Me.picViews.BackColor = System.Drawing.Color.Transparent
        Me.picViews.Image = CType(resources.GetObject("picViews.Image"), System.Drawing.Image)
        Me.picViews.Location = New System.Drawing.Point(57, 3)
        Me.picViews.Name = "picViews"
        Me.picViews.Size = New System.Drawing.Size(48, 48)
        Me.picViews.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picViews.TabIndex = 3
        Me.picViews.TabStop = False
        '
        'panButF
        '
        Me.panButF.Controls.Add(Me.butF5)
        Me.panButF.Controls.Add(Me.butF4)
        Me.panButF.Controls.Add(Me.butF3)
        Me.panButF.Controls.Add(Me.butF2)
        Me.panButF.Controls.Add(Me.butF1)
        Me.panButF.Location = New System.Drawing.Point(384, 64)
        Me.panButF.Name = "panButF"
        Me.panButF.Size = New System.Drawing.Size(56, 256)
        Me.panButF.TabIndex = 3
        '
        'butF5
        '
        Me.butF5.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF5.Appearance.Options.UseFont = True
        Me.butF5.Location = New System.Drawing.Point(3, 208)
        Me.butF5.Name = "butF5"
        Me.butF5.Size = New System.Drawing.Size(49, 36)
        Me.butF5.TabIndex = 15
        Me.butF5.Text = "F5"
        '
        'butF4
        '
        Me.butF4.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF4.Appearance.Options.UseFont = True
        Me.butF4.Location = New System.Drawing.Point(3, 159)
        Me.butF4.Name = "butF4"
        Me.butF4.Size = New System.Drawing.Size(49, 36)
        Me.butF4.TabIndex = 14
        Me.butF4.Text = "F4"
        '
        'butF3
        '
        Me.butF3.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF3.Appearance.Options.UseFont = True
        Me.butF3.Location = New System.Drawing.Point(3, 110)
        Me.butF3.Name = "butF3"
        Me.butF3.Size = New System.Drawing.Size(49, 36)
        Me.butF3.TabIndex = 13
        Me.butF3.Text = "F3"
        '
        'butF2
        '
        Me.butF2.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF2.Appearance.Options.UseFont = True
        Me.butF2.Location = New System.Drawing.Point(3, 61)
        Me.butF2.Name = "butF2"
        Me.butF2.Size = New System.Drawing.Size(49, 36)
        Me.butF2.TabIndex = 12
        Me.butF2.Text = "F2"
        '
        'butF1
        '
        Me.butF1.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butF1.Appearance.Options.UseFont = True
        Me.butF1.Location = New System.Drawing.Point(3, 12)
        Me.butF1.Name = "butF1"
        Me.butF1.Size = New System.Drawing.Size(49, 36)
        Me.butF1.TabIndex = 11
        Me.butF1.Text = "F1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.butRight)
        Me.Panel1.Controls.Add(Me.panLocRem)
        Me.Panel1.Controls.Add(Me.butMenu)
        Me.Panel1.Controls.Add(Me.butEnter)
        Me.Panel1.Controls.Add(Me.butEsc)
        Me.Panel1.Controls.Add(Me.butLeft)
        Me.Panel1.Location = New System.Drawing.Point(170, 338)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(214, 105)
        Me.Panel1.TabIndex = 26
        '
        'butRight
        '
        Me.butRight.Appearance.Font = New System.Drawing.Font("Wingdings 3", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butRight.Appearance.Options.UseFont = True
        Me.butRight.Location = New System.Drawing.Point(83, 56)
        Me.butRight.LookAndFeel.UseDefaultLookAndFeel = False
        Me.butRight.LookAndFeel.UseWindowsXPTheme = True
        Me.butRight.Name = "butRight"
        Me.butRight.Size = New System.Drawing.Size(49, 36)
        Me.butRight.TabIndex = 21
        Me.butRight.Text = "u"
        '
        'panLocRem
        '
        Me.panLocRem.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panLocRem.Appearance.Options.UseBackColor = True
        Me.panLocRem.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panLocRem.Controls.Add(Me.butLocRem)
        Me.panLocRem.Location = New System.Drawing.Point(2, 0)
        Me.panLocRem.Name = "panLocRem"
        Me.panLocRem.Size = New System.Drawing.Size(77, 50)
        Me.panLocRem.TabIndex = 29
        '
        'butLocRem
        '
        Me.butLocRem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butLocRem.BackgroundImage = CType(resources.GetObject("butLocRem.BackgroundImage"), System.Drawing.Image)
        Me.butLocRem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.butLocRem.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.butLocRem.FlatAppearance.BorderSize = 0
        Me.butLocRem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLocRem.Location = New System.Drawing.Point(25, 7)
        Me.butLocRem.Name = "butLocRem"
        Me.butLocRem.Size = New System.Drawing.Size(49, 34)
        Me.butLocRem.TabIndex = 0
        Me.butLocRem.UseVisualStyleBackColor = False
        '
        'butMenu
        '
        Me.butMenu.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butMenu.Appearance.Options.UseFont = True
        Me.butMenu.Location = New System.Drawing.Point(138, 6)
        Me.butMenu.Name = "butMenu"
        Me.butMenu.Size = New System.Drawing.Size(49, 36)
        Me.butMenu.TabIndex = 24
        Me.butMenu.Text = "Menu"
        '
        'butEnter
        '
        Me.butEnter.Appearance.Font = New System.Drawing.Font("Wingdings 3", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butEnter.Appearance.Options.UseFont = True
        Me.butEnter.Location = New System.Drawing.Point(138, 56)
        Me.butEnter.Name = "butEnter"
        Me.butEnter.Size = New System.Drawing.Size(49, 36)
        Me.butEnter.TabIndex = 25
        Me.butEnter.Text = "8"
        '
        'butEsc
        '
        Me.butEsc.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEsc.Appearance.Options.UseFont = True
        Me.butEsc.Location = New System.Drawing.Point(83, 6)
        Me.butEsc.LookAndFeel.UseDefaultLookAndFeel = False
        Me.butEsc.LookAndFeel.UseWindowsXPTheme = True
        Me.butEsc.Name = "butEsc"
        Me.butEsc.Size = New System.Drawing.Size(49, 36)
        Me.butEsc.TabIndex = 23
        Me.butEsc.Text = "Esc"
        '
        'butLeft
        '
        Me.butLeft.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.butLeft.Appearance.Font = New System.Drawing.Font("Wingdings 3", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butLeft.Appearance.Options.UseBackColor = True
        Me.butLeft.Appearance.Options.UseFont = True
        Me.butLeft.Appearance.Options.UseImage = True
        Me.butLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.butLeft.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.butLeft.Location = New System.Drawing.Point(28, 56)
        Me.butLeft.LookAndFeel.UseDefaultLookAndFeel = False
        Me.butLeft.LookAndFeel.UseWindowsXPTheme = True
        Me.butLeft.Name = "butLeft"
        Me.butLeft.Size = New System.Drawing.Size(49, 36)
        Me.butLeft.TabIndex = 22
        Me.butLeft.Text = "t"
        '
        'butLocRemAlt
        '
        Me.butLocRemAlt.Appearance.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butLocRemAlt.Appearance.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.butLocRemAlt.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.butLocRemAlt.Appearance.Options.UseFont = True
        Me.butLocRemAlt.Appearance.Options.UseForeColor = True
        Me.butLocRemAlt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.butLocRemAlt.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
        Me.butLocRemAlt.Location = New System.Drawing.Point(391, 367)
        Me.butLocRemAlt.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.butLocRemAlt.LookAndFeel.UseDefaultLookAndFeel = False
        Me.butLocRemAlt.Name = "butLocRemAlt"
        Me.butLocRemAlt.Size = New System.Drawing.Size(49, 36)
        Me.butLocRemAlt.TabIndex = 20
        Me.butLocRemAlt.Visible = False
        '
        'txtStation
        '
        Me.txtStation.AutoSize = True
        Me.txtStation.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStation.Location = New System.Drawing.Point(7, 31)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(71, 22)
        Me.txtStation.TabIndex = 9
        Me.txtStation.Text = "REG-D"
        '
        'picLogo
        '
        Me.picLogo.Image = My.Resources.Resources.LogoName
        Me.picLogo.Location = New System.Drawing.Point(318, 22)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(108, 27)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 8
        Me.picLogo.TabStop = False
        '
        'panFPfeil
        '
        Me.panFPfeil.Controls.Add(Me.PictureBox5)
        Me.panFPfeil.Controls.Add(Me.PictureBox4)
        Me.panFPfeil.Controls.Add(Me.PictureBox3)
        Me.panFPfeil.Controls.Add(Me.PictureBox1)
        Me.panFPfeil.Controls.Add(Me.picPfeil1)
        Me.panFPfeil.Location = New System.Drawing.Point(352, 64)
        Me.panFPfeil.Name = "panFPfeil"
        Me.panFPfeil.Size = New System.Drawing.Size(29, 256)
        Me.panFPfeil.TabIndex = 7
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.Pfeil_Orange_Links
        Me.PictureBox5.Location = New System.Drawing.Point(6, 219)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Pfeil_Orange_Links
        Me.PictureBox4.Location = New System.Drawing.Point(6, 169)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.Pfeil_Orange_Links
        Me.PictureBox3.Location = New System.Drawing.Point(6, 119)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Pfeil_Orange_Links
        Me.PictureBox1.Location = New System.Drawing.Point(6, 69)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'picPfeil1
        '
        Me.picPfeil1.Image = My.Resources.Resources.Pfeil_Orange_Links
        Me.picPfeil1.Location = New System.Drawing.Point(6, 19)
        Me.picPfeil1.Name = "picPfeil1"
        Me.picPfeil1.Size = New System.Drawing.Size(20, 20)
        Me.picPfeil1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPfeil1.TabIndex = 0
        Me.picPfeil1.TabStop = False
        '
        'panDisplay
        '
        Me.panDisplay.BackColor = System.Drawing.SystemColors.Window
        Me.panDisplay.Location = New System.Drawing.Point(95, 64)
        Me.panDisplay.Name = "panDisplay"
        Me.panDisplay.Size = New System.Drawing.Size(251, 256)
        Me.panDisplay.TabIndex = 34
        '
        'panStdLED
        '
        Me.panStdLED.BackColor = System.Drawing.SystemColors.Window
        Me.panStdLED.Location = New System.Drawing.Point(4, 63)
        Me.panStdLED.Name = "panStdLED"
        Me.panStdLED.Size = New System.Drawing.Size(85, 256)
        Me.panStdLED.TabIndex = 35
        '
        'frmRegler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(442, 441)
        Me.Controls.Add(Me.butIconBar)
        Me.Controls.Add(Me.panStdLED)
        Me.Controls.Add(Me.panDisplay)
        Me.Controls.Add(Me.butLocRemAlt)
        Me.Controls.Add(Me.panHandAuto)
        Me.Controls.Add(Me.txtLEDFu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTest)
        Me.Controls.Add(Me.panIconBar)
        Me.Controls.Add(Me.panButF)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtStation)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.panFPfeil)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmRegler"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.Text = "Regler"
        CType(Me.panHandAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHandAuto.ResumeLayout(False)
        Me.panIconBar.ResumeLayout(False)
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picViews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panButF.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.panLocRem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLocRem.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panFPfeil.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPfeil1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panIconBar As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents panButF As System.Windows.Forms.Panel
    Friend WithEvents txtTest As System.Windows.Forms.Label
    Friend WithEvents txtLEDFu As System.Windows.Forms.Label
    Friend WithEvents panFPfeil As System.Windows.Forms.Panel
    Friend WithEvents picPfeil1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtStation As System.Windows.Forms.Label
    Friend WithEvents butF1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butF2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butF5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butF4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butF3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butEnter As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butMenu As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butEsc As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butLeft As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butRight As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butLocRemAlt As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butDown As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butUp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butHand As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents butAuto As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picMPSelect As System.Windows.Forms.PictureBox
    Friend WithEvents butIconBar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents panHandAuto As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panLocRem As DevExpress.XtraEditors.PanelControl
    Friend WithEvents picViews As System.Windows.Forms.PictureBox
    Friend WithEvents butLocRem As System.Windows.Forms.Button
    Friend WithEvents panDisplay As System.Windows.Forms.Panel
    Friend WithEvents panStdLED As System.Windows.Forms.Panel
End Class
