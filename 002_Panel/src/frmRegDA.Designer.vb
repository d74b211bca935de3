<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegDA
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegDA))
        Me.panF = New DevExpress.XtraEditors.PanelControl
        Me.ButF1 = New System.Windows.Forms.Button
        Me.ButF5 = New System.Windows.Forms.Button
        Me.ButF4 = New System.Windows.Forms.Button
        Me.ButF3 = New System.Windows.Forms.Button
        Me.ButF2 = New System.Windows.Forms.Button
        Me.panRechts = New DevExpress.XtraEditors.PanelControl
        Me.butEnter = New System.Windows.Forms.Button
        Me.butRight = New System.Windows.Forms.Button
        Me.butLeft = New System.Windows.Forms.Button
        Me.butMenu = New System.Windows.Forms.Button
        Me.butEsc = New System.Windows.Forms.Button
        Me.panLinks = New DevExpress.XtraEditors.PanelControl
        Me.butAck = New System.Windows.Forms.Button
        Me.butLocal = New System.Windows.Forms.Button
        Me.butDown = New System.Windows.Forms.Button
        Me.butHand = New System.Windows.Forms.Button
        Me.butRemote = New System.Windows.Forms.Button
        Me.butUp = New System.Windows.Forms.Button
        Me.butAuto = New System.Windows.Forms.Button
        Me.butIconBar = New DevExpress.XtraEditors.SimpleButton
        Me.panIconBar = New System.Windows.Forms.FlowLayoutPanel
        Me.picMPSelect = New System.Windows.Forms.PictureBox
        Me.picViews = New System.Windows.Forms.PictureBox
        Me.txtStation = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.panLEDs = New System.Windows.Forms.Panel
        Me.panLEDText1 = New System.Windows.Forms.Panel
        Me.txtLed3 = New System.Windows.Forms.Label
        Me.txtLed2 = New System.Windows.Forms.Label
        Me.panLEDText0 = New System.Windows.Forms.Panel
        Me.txtLed1 = New System.Windows.Forms.Label
        Me.txtLed0 = New System.Windows.Forms.Label
        Me.panLEDText2 = New System.Windows.Forms.Panel
        Me.txtLED5 = New System.Windows.Forms.Label
        Me.txtLED4 = New System.Windows.Forms.Label
        Me.panLEDText3 = New System.Windows.Forms.Panel
        Me.txtLed7 = New System.Windows.Forms.Label
        Me.txtLed6 = New System.Windows.Forms.Label
        Me.panLEDText4 = New System.Windows.Forms.Panel
        Me.txtLed9 = New System.Windows.Forms.Label
        Me.txtLed8 = New System.Windows.Forms.Label
        Me.panLEDText5 = New System.Windows.Forms.Panel
        Me.txtLed11 = New System.Windows.Forms.Label
        Me.txtLed10 = New System.Windows.Forms.Label
        Me.panLEDText6 = New System.Windows.Forms.Panel
        Me.txtLed13 = New System.Windows.Forms.Label
        Me.txtLed12 = New System.Windows.Forms.Label
        Me.tmrUpDown = New System.Windows.Forms.Timer(Me.components)
        Me.panDisplay = New System.Windows.Forms.Panel
        CType(Me.panF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panF.SuspendLayout()
        CType(Me.panRechts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panRechts.SuspendLayout()
        CType(Me.panLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLinks.SuspendLayout()
        Me.panIconBar.SuspendLayout()
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picViews, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLEDText1.SuspendLayout()
        Me.panLEDText0.SuspendLayout()
        Me.panLEDText2.SuspendLayout()
        Me.panLEDText3.SuspendLayout()
        Me.panLEDText4.SuspendLayout()
        Me.panLEDText5.SuspendLayout()
        Me.panLEDText6.SuspendLayout()
        Me.SuspendLayout()
        '
        'panF
        '
        Me.panF.Controls.Add(Me.ButF1)
        Me.panF.Controls.Add(Me.ButF5)
        Me.panF.Controls.Add(Me.ButF4)
        Me.panF.Controls.Add(Me.ButF3)
        Me.panF.Controls.Add(Me.ButF2)
        Me.panF.Location = New System.Drawing.Point(381, 64)
        Me.panF.Name = "panF"
        Me.panF.Size = New System.Drawing.Size(137, 256)
        Me.panF.TabIndex = 31
        '
        'ButF1
        '
        Me.ButF1.BackgroundImage = My.Resources.Resources.DA_Button
        Me.ButF1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButF1.FlatAppearance.BorderSize = 0
        Me.ButF1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButF1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButF1.ForeColor = System.Drawing.Color.White
        Me.ButF1.Location = New System.Drawing.Point(32, 29)
        Me.ButF1.Name = "ButF1"
        Me.ButF1.Size = New System.Drawing.Size(75, 25)
        Me.ButF1.TabIndex = 39
        Me.ButF1.Text = "F1"
        Me.ButF1.UseVisualStyleBackColor = True
        '
        'ButF5
        '
        Me.ButF5.BackgroundImage = My.Resources.Resources.DA_Button
        Me.ButF5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButF5.FlatAppearance.BorderSize = 0
        Me.ButF5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButF5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButF5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButF5.ForeColor = System.Drawing.Color.White
        Me.ButF5.Location = New System.Drawing.Point(32, 213)
        Me.ButF5.Name = "ButF5"
        Me.ButF5.Size = New System.Drawing.Size(75, 25)
        Me.ButF5.TabIndex = 38
        Me.ButF5.Text = "F5"
        Me.ButF5.UseVisualStyleBackColor = True
        '
        'ButF4
        '
        Me.ButF4.BackgroundImage = My.Resources.Resources.DA_Button
        Me.ButF4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButF4.FlatAppearance.BorderSize = 0
        Me.ButF4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButF4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButF4.ForeColor = System.Drawing.Color.White
        Me.ButF4.Location = New System.Drawing.Point(32, 167)
        Me.ButF4.Name = "ButF4"
        Me.ButF4.Size = New System.Drawing.Size(75, 25)
        Me.ButF4.TabIndex = 37
        Me.ButF4.Text = "F4"
        Me.ButF4.UseVisualStyleBackColor = True
        '
        'ButF3
        '
        Me.ButF3.BackgroundImage = My.Resources.Resources.DA_Button
        Me.ButF3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButF3.FlatAppearance.BorderSize = 0
        Me.ButF3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButF3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButF3.ForeColor = System.Drawing.Color.White
        Me.ButF3.Location = New System.Drawing.Point(32, 121)
        Me.ButF3.Name = "ButF3"
        Me.ButF3.Size = New System.Drawing.Size(75, 25)
        Me.ButF3.TabIndex = 36
        Me.ButF3.Text = "F3"
        Me.ButF3.UseVisualStyleBackColor = True
        '
        'ButF2
        '
        Me.ButF2.BackgroundImage = My.Resources.Resources.DA_Button
        Me.ButF2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButF2.FlatAppearance.BorderSize = 0
        Me.ButF2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButF2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButF2.ForeColor = System.Drawing.Color.White
        Me.ButF2.Location = New System.Drawing.Point(32, 75)
        Me.ButF2.Name = "ButF2"
        Me.ButF2.Size = New System.Drawing.Size(75, 25)
        Me.ButF2.TabIndex = 35
        Me.ButF2.Text = "F2"
        Me.ButF2.UseVisualStyleBackColor = True
        '
        'panRechts
        '
        Me.panRechts.Controls.Add(Me.butEnter)
        Me.panRechts.Controls.Add(Me.butRight)
        Me.panRechts.Controls.Add(Me.butLeft)
        Me.panRechts.Controls.Add(Me.butMenu)
        Me.panRechts.Controls.Add(Me.butEsc)
        Me.panRechts.Location = New System.Drawing.Point(381, 326)
        Me.panRechts.Name = "panRechts"
        Me.panRechts.Size = New System.Drawing.Size(137, 98)
        Me.panRechts.TabIndex = 31
        '
        'butEnter
        '
        Me.butEnter.BackgroundImage = My.Resources.Resources.DA_Button_Orange
        Me.butEnter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butEnter.FlatAppearance.BorderSize = 0
        Me.butEnter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butEnter.Font = New System.Drawing.Font("Wingdings 3", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butEnter.ForeColor = System.Drawing.Color.White
        Me.butEnter.Location = New System.Drawing.Point(71, 67)
        Me.butEnter.Name = "butEnter"
        Me.butEnter.Size = New System.Drawing.Size(60, 20)
        Me.butEnter.TabIndex = 41
        Me.butEnter.Text = "8"
        Me.butEnter.UseVisualStyleBackColor = True
        '
        'butRight
        '
        Me.butRight.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butRight.FlatAppearance.BorderSize = 0
        Me.butRight.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butRight.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butRight.ForeColor = System.Drawing.Color.White
        Me.butRight.Location = New System.Drawing.Point(71, 36)
        Me.butRight.Name = "butRight"
        Me.butRight.Size = New System.Drawing.Size(60, 20)
        Me.butRight.TabIndex = 40
        Me.butRight.Text = "u"
        Me.butRight.UseVisualStyleBackColor = True
        '
        'butLeft
        '
        Me.butLeft.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLeft.FlatAppearance.BorderSize = 0
        Me.butLeft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLeft.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butLeft.ForeColor = System.Drawing.Color.White
        Me.butLeft.Location = New System.Drawing.Point(5, 36)
        Me.butLeft.Name = "butLeft"
        Me.butLeft.Size = New System.Drawing.Size(60, 20)
        Me.butLeft.TabIndex = 39
        Me.butLeft.Text = "t"
        Me.butLeft.UseVisualStyleBackColor = True
        '
        'butMenu
        '
        Me.butMenu.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butMenu.FlatAppearance.BorderSize = 0
        Me.butMenu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Yellow
        Me.butMenu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butMenu.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butMenu.ForeColor = System.Drawing.Color.White
        Me.butMenu.Location = New System.Drawing.Point(71, 5)
        Me.butMenu.Name = "butMenu"
        Me.butMenu.Size = New System.Drawing.Size(60, 20)
        Me.butMenu.TabIndex = 38
        Me.butMenu.Text = "Menu"
        Me.butMenu.UseVisualStyleBackColor = True
        '
        'butEsc
        '
        Me.butEsc.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butEsc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butEsc.FlatAppearance.BorderSize = 0
        Me.butEsc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butEsc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butEsc.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEsc.ForeColor = System.Drawing.Color.White
        Me.butEsc.Location = New System.Drawing.Point(5, 5)
        Me.butEsc.Name = "butEsc"
        Me.butEsc.Size = New System.Drawing.Size(60, 20)
        Me.butEsc.TabIndex = 37
        Me.butEsc.Text = "Esc"
        Me.butEsc.UseVisualStyleBackColor = True
        '
        'panLinks
        '
        Me.panLinks.Controls.Add(Me.butAck)
        Me.panLinks.Controls.Add(Me.butLocal)
        Me.panLinks.Controls.Add(Me.butDown)
        Me.panLinks.Controls.Add(Me.butHand)
        Me.panLinks.Controls.Add(Me.butRemote)
        Me.panLinks.Controls.Add(Me.butUp)
        Me.panLinks.Controls.Add(Me.butAuto)
        Me.panLinks.Location = New System.Drawing.Point(130, 326)
        Me.panLinks.Name = "panLinks"
        Me.panLinks.Size = New System.Drawing.Size(245, 98)
        Me.panLinks.TabIndex = 30
        '
        'butAck
        '
        Me.butAck.BackgroundImage = My.Resources.Resources.DA_Button_Orange
        Me.butAck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butAck.FlatAppearance.BorderSize = 0
        Me.butAck.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SteelBlue
        Me.butAck.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butAck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butAck.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAck.ForeColor = System.Drawing.Color.White
        Me.butAck.Location = New System.Drawing.Point(86, 67)
        Me.butAck.Name = "butAck"
        Me.butAck.Size = New System.Drawing.Size(60, 20)
        Me.butAck.TabIndex = 38
        Me.butAck.Text = "Ack"
        Me.butAck.UseVisualStyleBackColor = True
        '
        'butLocal
        '
        Me.butLocal.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butLocal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butLocal.FlatAppearance.BorderSize = 0
        Me.butLocal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butLocal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butLocal.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butLocal.ForeColor = System.Drawing.Color.White
        Me.butLocal.Location = New System.Drawing.Point(170, 36)
        Me.butLocal.Name = "butLocal"
        Me.butLocal.Size = New System.Drawing.Size(60, 20)
        Me.butLocal.TabIndex = 37
        Me.butLocal.Text = "Local"
        Me.butLocal.UseVisualStyleBackColor = True
        '
        'butDown
        '
        Me.butDown.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butDown.FlatAppearance.BorderSize = 0
        Me.butDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butDown.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butDown.ForeColor = System.Drawing.Color.White
        Me.butDown.Location = New System.Drawing.Point(86, 36)
        Me.butDown.Name = "butDown"
        Me.butDown.Size = New System.Drawing.Size(60, 20)
        Me.butDown.TabIndex = 36
        Me.butDown.Text = "q"
        Me.butDown.UseVisualStyleBackColor = True
        '
        'butHand
        '
        Me.butHand.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butHand.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butHand.FlatAppearance.BorderSize = 0
        Me.butHand.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butHand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butHand.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butHand.ForeColor = System.Drawing.Color.White
        Me.butHand.Location = New System.Drawing.Point(20, 36)
        Me.butHand.Name = "butHand"
        Me.butHand.Size = New System.Drawing.Size(60, 20)
        Me.butHand.TabIndex = 35
        Me.butHand.Text = "Hand"
        Me.butHand.UseVisualStyleBackColor = True
        '
        'butRemote
        '
        Me.butRemote.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butRemote.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butRemote.FlatAppearance.BorderSize = 0
        Me.butRemote.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butRemote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butRemote.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butRemote.ForeColor = System.Drawing.Color.White
        Me.butRemote.Location = New System.Drawing.Point(170, 5)
        Me.butRemote.Name = "butRemote"
        Me.butRemote.Size = New System.Drawing.Size(60, 20)
        Me.butRemote.TabIndex = 34
        Me.butRemote.Text = "Remote"
        Me.butRemote.UseVisualStyleBackColor = True
        '
        'butUp
        '
        Me.butUp.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butUp.FlatAppearance.BorderSize = 0
        Me.butUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butUp.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butUp.ForeColor = System.Drawing.Color.White
        Me.butUp.Location = New System.Drawing.Point(86, 5)
        Me.butUp.Name = "butUp"
        Me.butUp.Size = New System.Drawing.Size(60, 20)
        Me.butUp.TabIndex = 33
        Me.butUp.Text = "p"
        Me.butUp.UseVisualStyleBackColor = True
        '
        'butAuto
        '
        Me.butAuto.BackgroundImage = My.Resources.Resources.DA_Button
        Me.butAuto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butAuto.FlatAppearance.BorderSize = 0
        Me.butAuto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.butAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butAuto.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butAuto.ForeColor = System.Drawing.Color.White
        Me.butAuto.Location = New System.Drawing.Point(20, 5)
        Me.butAuto.Name = "butAuto"
        Me.butAuto.Size = New System.Drawing.Size(60, 20)
        Me.butAuto.TabIndex = 32
        Me.butAuto.Text = "Auto"
        Me.butAuto.UseVisualStyleBackColor = True
        '
        'butIconBar
        '
        Me.butIconBar.Appearance.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butIconBar.Appearance.Options.UseFont = True
        Me.butIconBar.Location = New System.Drawing.Point(0, 58)
        Me.butIconBar.Name = "butIconBar"
        Me.butIconBar.Size = New System.Drawing.Size(31, 14)
        Me.butIconBar.TabIndex = 29
        Me.butIconBar.Text = "s"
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
        Me.panIconBar.Size = New System.Drawing.Size(529, 49)
        Me.panIconBar.TabIndex = 28
        '
        'picMPSelect
        '
        Me.picMPSelect.BackColor = System.Drawing.Color.Transparent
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
        Me.picViews.Image = My.Resources.Resources.ViewChange
        Me.picViews.Location = New System.Drawing.Point(57, 3)
        Me.picViews.Name = "picViews"
        Me.picViews.Size = New System.Drawing.Size(48, 48)
        Me.picViews.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picViews.TabIndex = 3
        Me.picViews.TabStop = False
        '
        'txtStation
        '
        Me.txtStation.AutoSize = True
        Me.txtStation.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStation.Location = New System.Drawing.Point(23, 27)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(84, 22)
        Me.txtStation.TabIndex = 10
        Me.txtStation.Text = "REG-DA"
        '
        'picLogo
        '
        Me.picLogo.Image = My.Resources.Resources.LogoName
        Me.picLogo.Location = New System.Drawing.Point(372, 22)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(108, 27)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 9
        Me.picLogo.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox1.Location = New System.Drawing.Point(130, 64)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(245, 256)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Visible = False
        '
        'panLEDs
        '
        Me.panLEDs.BackColor = System.Drawing.Color.Transparent
        Me.panLEDs.BackgroundImage = My.Resources.Resources.EllipseBlauSenk2
        Me.panLEDs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panLEDs.Location = New System.Drawing.Point(37, 58)
        Me.panLEDs.Name = "panLEDs"
        Me.panLEDs.Size = New System.Drawing.Size(87, 383)
        Me.panLEDs.TabIndex = 34
        '
        'panLEDText1
        '
        Me.panLEDText1.BackColor = System.Drawing.Color.Gold
        Me.panLEDText1.Controls.Add(Me.txtLed3)
        Me.panLEDText1.Controls.Add(Me.txtLed2)
        Me.panLEDText1.Location = New System.Drawing.Point(9, 115)
        Me.panLEDText1.Name = "panLEDText1"
        Me.panLEDText1.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText1.TabIndex = 35
        '
        'txtLed3
        '
        Me.txtLed3.AutoSize = True
        Me.txtLed3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed3.Location = New System.Drawing.Point(5, 26)
        Me.txtLed3.Name = "txtLed3"
        Me.txtLed3.Size = New System.Drawing.Size(14, 13)
        Me.txtLed3.TabIndex = 1
        Me.txtLed3.Text = "3"
        '
        'txtLed2
        '
        Me.txtLed2.AutoSize = True
        Me.txtLed2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed2.Location = New System.Drawing.Point(5, 3)
        Me.txtLed2.Name = "txtLed2"
        Me.txtLed2.Size = New System.Drawing.Size(14, 13)
        Me.txtLed2.TabIndex = 0
        Me.txtLed2.Text = "2"
        '
        'panLEDText0
        '
        Me.panLEDText0.BackColor = System.Drawing.Color.White
        Me.panLEDText0.Controls.Add(Me.txtLed1)
        Me.panLEDText0.Controls.Add(Me.txtLed0)
        Me.panLEDText0.Location = New System.Drawing.Point(9, 61)
        Me.panLEDText0.Name = "panLEDText0"
        Me.panLEDText0.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText0.TabIndex = 36
        '
        'txtLed1
        '
        Me.txtLed1.AutoSize = True
        Me.txtLed1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed1.Location = New System.Drawing.Point(5, 26)
        Me.txtLed1.Name = "txtLed1"
        Me.txtLed1.Size = New System.Drawing.Size(56, 13)
        Me.txtLed1.TabIndex = 1
        Me.txtLed1.Text = "BLOCKED"
        '
        'txtLed0
        '
        Me.txtLed0.AutoSize = True
        Me.txtLed0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed0.Location = New System.Drawing.Point(5, 3)
        Me.txtLed0.Name = "txtLed0"
        Me.txtLed0.Size = New System.Drawing.Size(53, 13)
        Me.txtLed0.TabIndex = 0
        Me.txtLed0.Text = "SERVICE"
        '
        'panLEDText2
        '
        Me.panLEDText2.BackColor = System.Drawing.Color.Gold
        Me.panLEDText2.Controls.Add(Me.txtLED5)
        Me.panLEDText2.Controls.Add(Me.txtLED4)
        Me.panLEDText2.Location = New System.Drawing.Point(9, 169)
        Me.panLEDText2.Name = "panLEDText2"
        Me.panLEDText2.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText2.TabIndex = 37
        '
        'txtLED5
        '
        Me.txtLED5.AutoSize = True
        Me.txtLED5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLED5.Location = New System.Drawing.Point(5, 26)
        Me.txtLED5.Name = "txtLED5"
        Me.txtLED5.Size = New System.Drawing.Size(14, 13)
        Me.txtLED5.TabIndex = 1
        Me.txtLED5.Text = "5"
        '
        'txtLED4
        '
        Me.txtLED4.AutoSize = True
        Me.txtLED4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLED4.Location = New System.Drawing.Point(5, 3)
        Me.txtLED4.Name = "txtLED4"
        Me.txtLED4.Size = New System.Drawing.Size(14, 13)
        Me.txtLED4.TabIndex = 0
        Me.txtLED4.Text = "4"
        '
        'panLEDText3
        '
        Me.panLEDText3.BackColor = System.Drawing.Color.Gold
        Me.panLEDText3.Controls.Add(Me.txtLed7)
        Me.panLEDText3.Controls.Add(Me.txtLed6)
        Me.panLEDText3.Location = New System.Drawing.Point(9, 223)
        Me.panLEDText3.Name = "panLEDText3"
        Me.panLEDText3.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText3.TabIndex = 38
        '
        'txtLed7
        '
        Me.txtLed7.AutoSize = True
        Me.txtLed7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed7.Location = New System.Drawing.Point(5, 26)
        Me.txtLed7.Name = "txtLed7"
        Me.txtLed7.Size = New System.Drawing.Size(14, 13)
        Me.txtLed7.TabIndex = 1
        Me.txtLed7.Text = "7"
        '
        'txtLed6
        '
        Me.txtLed6.AutoSize = True
        Me.txtLed6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed6.Location = New System.Drawing.Point(5, 3)
        Me.txtLed6.Name = "txtLed6"
        Me.txtLed6.Size = New System.Drawing.Size(14, 13)
        Me.txtLed6.TabIndex = 0
        Me.txtLed6.Text = "6"
        '
        'panLEDText4
        '
        Me.panLEDText4.BackColor = System.Drawing.Color.Gold
        Me.panLEDText4.Controls.Add(Me.txtLed9)
        Me.panLEDText4.Controls.Add(Me.txtLed8)
        Me.panLEDText4.Location = New System.Drawing.Point(9, 277)
        Me.panLEDText4.Name = "panLEDText4"
        Me.panLEDText4.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText4.TabIndex = 39
        '
        'txtLed9
        '
        Me.txtLed9.AutoSize = True
        Me.txtLed9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed9.Location = New System.Drawing.Point(5, 26)
        Me.txtLed9.Name = "txtLed9"
        Me.txtLed9.Size = New System.Drawing.Size(14, 13)
        Me.txtLed9.TabIndex = 1
        Me.txtLed9.Text = "9"
        '
        'txtLed8
        '
        Me.txtLed8.AutoSize = True
        Me.txtLed8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed8.Location = New System.Drawing.Point(5, 3)
        Me.txtLed8.Name = "txtLed8"
        Me.txtLed8.Size = New System.Drawing.Size(14, 13)
        Me.txtLed8.TabIndex = 0
        Me.txtLed8.Text = "8"
        '
        'panLEDText5
        '
        Me.panLEDText5.BackColor = System.Drawing.Color.DarkOrange
        Me.panLEDText5.Controls.Add(Me.txtLed11)
        Me.panLEDText5.Controls.Add(Me.txtLed10)
        Me.panLEDText5.Location = New System.Drawing.Point(9, 331)
        Me.panLEDText5.Name = "panLEDText5"
        Me.panLEDText5.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText5.TabIndex = 40
        '
        'txtLed11
        '
        Me.txtLed11.AutoSize = True
        Me.txtLed11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed11.Location = New System.Drawing.Point(5, 26)
        Me.txtLed11.Name = "txtLed11"
        Me.txtLed11.Size = New System.Drawing.Size(21, 13)
        Me.txtLed11.TabIndex = 1
        Me.txtLed11.Text = "11"
        '
        'txtLed10
        '
        Me.txtLed10.AutoSize = True
        Me.txtLed10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed10.Location = New System.Drawing.Point(5, 3)
        Me.txtLed10.Name = "txtLed10"
        Me.txtLed10.Size = New System.Drawing.Size(21, 13)
        Me.txtLed10.TabIndex = 0
        Me.txtLed10.Text = "10"
        '
        'panLEDText6
        '
        Me.panLEDText6.BackColor = System.Drawing.Color.DarkOrange
        Me.panLEDText6.Controls.Add(Me.txtLed13)
        Me.panLEDText6.Controls.Add(Me.txtLed12)
        Me.panLEDText6.Location = New System.Drawing.Point(9, 385)
        Me.panLEDText6.Name = "panLEDText6"
        Me.panLEDText6.Size = New System.Drawing.Size(64, 48)
        Me.panLEDText6.TabIndex = 41
        '
        'txtLed13
        '
        Me.txtLed13.AutoSize = True
        Me.txtLed13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed13.Location = New System.Drawing.Point(5, 26)
        Me.txtLed13.Name = "txtLed13"
        Me.txtLed13.Size = New System.Drawing.Size(21, 13)
        Me.txtLed13.TabIndex = 1
        Me.txtLed13.Text = "13"
        '
        'txtLed12
        '
        Me.txtLed12.AutoSize = True
        Me.txtLed12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLed12.Location = New System.Drawing.Point(5, 3)
        Me.txtLed12.Name = "txtLed12"
        Me.txtLed12.Size = New System.Drawing.Size(21, 13)
        Me.txtLed12.TabIndex = 0
        Me.txtLed12.Text = "12"
        '
        'tmrUpDown
        '
        Me.tmrUpDown.Enabled = True
        Me.tmrUpDown.Interval = 1000
        '
        'panDisplay
        '
        Me.panDisplay.BackColor = System.Drawing.SystemColors.Window
        Me.panDisplay.Location = New System.Drawing.Point(130, 64)
        Me.panDisplay.Margin = New System.Windows.Forms.Padding(2)
        Me.panDisplay.Name = "panDisplay"
        Me.panDisplay.Size = New System.Drawing.Size(244, 254)
        Me.panDisplay.TabIndex = 42
        '
        'frmRegDA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(529, 442)
        Me.Controls.Add(Me.panDisplay)
        Me.Controls.Add(Me.panIconBar)
        Me.Controls.Add(Me.panLEDText6)
        Me.Controls.Add(Me.panLEDText5)
        Me.Controls.Add(Me.panLEDText4)
        Me.Controls.Add(Me.panLEDText3)
        Me.Controls.Add(Me.panLEDText2)
        Me.Controls.Add(Me.panLEDText0)
        Me.Controls.Add(Me.panLEDText1)
        Me.Controls.Add(Me.panF)
        Me.Controls.Add(Me.panRechts)
        Me.Controls.Add(Me.panLinks)
        Me.Controls.Add(Me.butIconBar)
        Me.Controls.Add(Me.txtStation)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.panLEDs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmRegDA"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.Text = "Reg-DA"
        CType(Me.panF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panF.ResumeLayout(False)
        CType(Me.panRechts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panRechts.ResumeLayout(False)
        CType(Me.panLinks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLinks.ResumeLayout(False)
        Me.panIconBar.ResumeLayout(False)
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picViews, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLEDText1.ResumeLayout(False)
        Me.panLEDText1.PerformLayout()
        Me.panLEDText0.ResumeLayout(False)
        Me.panLEDText0.PerformLayout()
        Me.panLEDText2.ResumeLayout(False)
        Me.panLEDText2.PerformLayout()
        Me.panLEDText3.ResumeLayout(False)
        Me.panLEDText3.PerformLayout()
        Me.panLEDText4.ResumeLayout(False)
        Me.panLEDText4.PerformLayout()
        Me.panLEDText5.ResumeLayout(False)
        Me.panLEDText5.PerformLayout()
        Me.panLEDText6.ResumeLayout(False)
        Me.panLEDText6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtStation As System.Windows.Forms.Label
    Friend WithEvents butIconBar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents panIconBar As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picMPSelect As System.Windows.Forms.PictureBox
    Friend WithEvents panLinks As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panRechts As DevExpress.XtraEditors.PanelControl
    Friend WithEvents panF As DevExpress.XtraEditors.PanelControl
    Friend WithEvents butAuto As System.Windows.Forms.Button
    Friend WithEvents butRemote As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents butAck As System.Windows.Forms.Button
    Friend WithEvents butLocal As System.Windows.Forms.Button
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butHand As System.Windows.Forms.Button
    Friend WithEvents ButF1 As System.Windows.Forms.Button
    Friend WithEvents ButF5 As System.Windows.Forms.Button
    Friend WithEvents ButF4 As System.Windows.Forms.Button
    Friend WithEvents ButF3 As System.Windows.Forms.Button
    Friend WithEvents ButF2 As System.Windows.Forms.Button
    Friend WithEvents butEnter As System.Windows.Forms.Button
    Friend WithEvents butRight As System.Windows.Forms.Button
    Friend WithEvents butLeft As System.Windows.Forms.Button
    Friend WithEvents butMenu As System.Windows.Forms.Button
    Friend WithEvents butEsc As System.Windows.Forms.Button
    Friend WithEvents panLEDs As System.Windows.Forms.Panel
    Friend WithEvents panLEDText1 As System.Windows.Forms.Panel
    Friend WithEvents txtLed3 As System.Windows.Forms.Label
    Friend WithEvents txtLed2 As System.Windows.Forms.Label
    Friend WithEvents panLEDText0 As System.Windows.Forms.Panel
    Friend WithEvents txtLed1 As System.Windows.Forms.Label
    Friend WithEvents txtLed0 As System.Windows.Forms.Label
    Friend WithEvents panLEDText2 As System.Windows.Forms.Panel
    Friend WithEvents txtLED5 As System.Windows.Forms.Label
    Friend WithEvents txtLED4 As System.Windows.Forms.Label
    Friend WithEvents panLEDText3 As System.Windows.Forms.Panel
    Friend WithEvents txtLed7 As System.Windows.Forms.Label
    Friend WithEvents txtLed6 As System.Windows.Forms.Label
    Friend WithEvents panLEDText4 As System.Windows.Forms.Panel
    Friend WithEvents txtLed9 As System.Windows.Forms.Label
    Friend WithEvents txtLed8 As System.Windows.Forms.Label
    Friend WithEvents panLEDText5 As System.Windows.Forms.Panel
    Friend WithEvents txtLed11 As System.Windows.Forms.Label
    Friend WithEvents txtLed10 As System.Windows.Forms.Label
    Friend WithEvents panLEDText6 As System.Windows.Forms.Panel
    Friend WithEvents txtLed13 As System.Windows.Forms.Label
    Friend WithEvents txtLed12 As System.Windows.Forms.Label
    Friend WithEvents picViews As System.Windows.Forms.PictureBox
    Friend WithEvents tmrUpDown As System.Windows.Forms.Timer
    Friend WithEvents panDisplay As System.Windows.Forms.Panel
End Class
