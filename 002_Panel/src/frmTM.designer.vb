Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTM
    Inherits frmPanelBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTM))
        Me.tmrAni = New System.Windows.Forms.Timer(Me.components)
        Me.ilstFan = New System.Windows.Forms.ImageList(Me.components)
        Me.txtDescr16 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.picFan5 = New System.Windows.Forms.PictureBox
        Me.picFan4 = New System.Windows.Forms.PictureBox
        Me.picFan3 = New System.Windows.Forms.PictureBox
        Me.picFan2 = New System.Windows.Forms.PictureBox
        Me.picFan1 = New System.Windows.Forms.PictureBox
        Me.picFan0 = New System.Windows.Forms.PictureBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtUnit22 = New System.Windows.Forms.Label
        Me.txtVal22 = New System.Windows.Forms.Label
        Me.txtDescr22 = New System.Windows.Forms.Label
        Me.txtUnit21 = New System.Windows.Forms.Label
        Me.txtVal21 = New System.Windows.Forms.Label
        Me.txtDescr21 = New System.Windows.Forms.Label
        Me.txtUnit20 = New System.Windows.Forms.Label
        Me.txtVal20 = New System.Windows.Forms.Label
        Me.txtDescr20 = New System.Windows.Forms.Label
        Me.txtUnit19 = New System.Windows.Forms.Label
        Me.txtVal19 = New System.Windows.Forms.Label
        Me.txtDescr19 = New System.Windows.Forms.Label
        Me.txtUnit18 = New System.Windows.Forms.Label
        Me.txtVal18 = New System.Windows.Forms.Label
        Me.txtDescr18 = New System.Windows.Forms.Label
        Me.txtUnit17 = New System.Windows.Forms.Label
        Me.txtVal17 = New System.Windows.Forms.Label
        Me.txtDescr17 = New System.Windows.Forms.Label
        Me.txtUnit16 = New System.Windows.Forms.Label
        Me.txtVal16 = New System.Windows.Forms.Label
        Me.txtUnit15 = New System.Windows.Forms.Label
        Me.txtVal15 = New System.Windows.Forms.Label
        Me.txtDescr15 = New System.Windows.Forms.Label
        Me.txtUnit14 = New System.Windows.Forms.Label
        Me.txtVal14 = New System.Windows.Forms.Label
        Me.txtDescr14 = New System.Windows.Forms.Label
        Me.txtUnit13 = New System.Windows.Forms.Label
        Me.txtVal13 = New System.Windows.Forms.Label
        Me.txtDescr13 = New System.Windows.Forms.Label
        Me.txtTitel1 = New System.Windows.Forms.Label
        Me.txtUnit12 = New System.Windows.Forms.Label
        Me.txtUnit11 = New System.Windows.Forms.Label
        Me.txtUnit10 = New System.Windows.Forms.Label
        Me.txtUnit9 = New System.Windows.Forms.Label
        Me.txtUnit8 = New System.Windows.Forms.Label
        Me.txtUnit7 = New System.Windows.Forms.Label
        Me.txtUnit6 = New System.Windows.Forms.Label
        Me.txtUnit5 = New System.Windows.Forms.Label
        Me.txtUnit4 = New System.Windows.Forms.Label
        Me.txtUnit3 = New System.Windows.Forms.Label
        Me.txtUnit2 = New System.Windows.Forms.Label
        Me.txtUnit1 = New System.Windows.Forms.Label
        Me.txtUnit0 = New System.Windows.Forms.Label
        Me.txtVal11 = New System.Windows.Forms.Label
        Me.txtDescr11 = New System.Windows.Forms.Label
        Me.txtVal10 = New System.Windows.Forms.Label
        Me.txtDescr10 = New System.Windows.Forms.Label
        Me.txtVal9 = New System.Windows.Forms.Label
        Me.txtDescr9 = New System.Windows.Forms.Label
        Me.txtVal8 = New System.Windows.Forms.Label
        Me.txtDescr8 = New System.Windows.Forms.Label
        Me.txtVal3 = New System.Windows.Forms.Label
        Me.txtDescr3 = New System.Windows.Forms.Label
        Me.txtVal2 = New System.Windows.Forms.Label
        Me.txtDescr2 = New System.Windows.Forms.Label
        Me.txtVal1 = New System.Windows.Forms.Label
        Me.txtDescr1 = New System.Windows.Forms.Label
        Me.txtVal0 = New System.Windows.Forms.Label
        Me.txtDescr0 = New System.Windows.Forms.Label
        Me.txtVal7 = New System.Windows.Forms.Label
        Me.txtDescr7 = New System.Windows.Forms.Label
        Me.txtVal6 = New System.Windows.Forms.Label
        Me.txtDescr6 = New System.Windows.Forms.Label
        Me.txtVal5 = New System.Windows.Forms.Label
        Me.txtDescr5 = New System.Windows.Forms.Label
        Me.txtVal4 = New System.Windows.Forms.Label
        Me.txtDescr4 = New System.Windows.Forms.Label
        Me.txtVal12 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.txtTitel = New System.Windows.Forms.Label
        Me.txtDescr12 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.edtTest = New System.Windows.Forms.TextBox
        Me.txtWarnung = New System.Windows.Forms.Label
        Me.butIconBar = New DevExpress.XtraEditors.SimpleButton
        Me.panIconBar = New System.Windows.Forms.FlowLayoutPanel
        Me.picMPSelect = New System.Windows.Forms.PictureBox
        Me.picView = New System.Windows.Forms.PictureBox
        Me.txtDescr23 = New System.Windows.Forms.Label
        Me.txtUnit23 = New System.Windows.Forms.Label
        Me.txtVal23 = New System.Windows.Forms.Label
        Me.txtDescr24 = New System.Windows.Forms.Label
        Me.txtUnit24 = New System.Windows.Forms.Label
        Me.txtVal24 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.picOilFan2 = New System.Windows.Forms.PictureBox
        Me.picOilFan1 = New System.Windows.Forms.PictureBox
        Me.picOilFan0 = New System.Windows.Forms.PictureBox
        Me.iLstOil = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.picFan5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFan4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFan3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFan2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFan1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFan0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panIconBar.SuspendLayout()
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.picOilFan2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOilFan1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOilFan0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrAni
        '
        Me.tmrAni.Enabled = True
        '
        'ilstFan
        '
        Me.ilstFan.ImageStream = CType(resources.GetObject("ilstFan.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilstFan.TransparentColor = System.Drawing.Color.Transparent
        Me.ilstFan.Images.SetKeyName(0, "Luefter1.png")
        Me.ilstFan.Images.SetKeyName(1, "Luefter2.png")
        '
        'txtDescr16
        '
        Me.txtDescr16.BackColor = System.Drawing.Color.Transparent
        Me.txtDescr16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr16.Location = New System.Drawing.Point(289, 520)
        Me.txtDescr16.Name = "txtDescr16"
        Me.txtDescr16.Size = New System.Drawing.Size(243, 17)
        Me.txtDescr16.TabIndex = 58
        Me.txtDescr16.Text = "Fan Group 2 Running"
        Me.txtDescr16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.picFan5)
        Me.Panel1.Controls.Add(Me.picFan4)
        Me.Panel1.Controls.Add(Me.picFan3)
        Me.Panel1.Controls.Add(Me.picFan2)
        Me.Panel1.Controls.Add(Me.picFan1)
        Me.Panel1.Controls.Add(Me.picFan0)
        Me.Panel1.Location = New System.Drawing.Point(289, 540)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(243, 74)
        Me.Panel1.TabIndex = 86
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(211, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 96
        Me.Label8.Text = "6"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(172, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(133, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(95, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(57, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "1"
        '
        'picFan5
        '
        Me.picFan5.Location = New System.Drawing.Point(201, 31)
        Me.picFan5.Name = "picFan5"
        Me.picFan5.Size = New System.Drawing.Size(32, 32)
        Me.picFan5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFan5.TabIndex = 90
        Me.picFan5.TabStop = False
        '
        'picFan4
        '
        Me.picFan4.Location = New System.Drawing.Point(163, 31)
        Me.picFan4.Name = "picFan4"
        Me.picFan4.Size = New System.Drawing.Size(32, 32)
        Me.picFan4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFan4.TabIndex = 89
        Me.picFan4.TabStop = False
        '
        'picFan3
        '
        Me.picFan3.Location = New System.Drawing.Point(125, 31)
        Me.picFan3.Name = "picFan3"
        Me.picFan3.Size = New System.Drawing.Size(32, 32)
        Me.picFan3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFan3.TabIndex = 88
        Me.picFan3.TabStop = False
        '
        'picFan2
        '
        Me.picFan2.Location = New System.Drawing.Point(86, 31)
        Me.picFan2.Name = "picFan2"
        Me.picFan2.Size = New System.Drawing.Size(32, 32)
        Me.picFan2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFan2.TabIndex = 87
        Me.picFan2.TabStop = False
        '
        'picFan1
        '
        Me.picFan1.Location = New System.Drawing.Point(48, 31)
        Me.picFan1.Name = "picFan1"
        Me.picFan1.Size = New System.Drawing.Size(32, 32)
        Me.picFan1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFan1.TabIndex = 86
        Me.picFan1.TabStop = False
        '
        'picFan0
        '
        Me.picFan0.Location = New System.Drawing.Point(10, 31)
        Me.picFan0.Name = "picFan0"
        Me.picFan0.Size = New System.Drawing.Size(32, 32)
        Me.picFan0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFan0.TabIndex = 85
        Me.picFan0.TabStop = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(842, 548)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(32, 17)
        Me.Label36.TabIndex = 84
        Me.Label36.Text = "ppm"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label36.Visible = False
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(812, 548)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(35, 17)
        Me.Label37.TabIndex = 83
        Me.Label37.Text = "x"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label37.Visible = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(789, 549)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(102, 17)
        Me.Label38.TabIndex = 82
        Me.Label38.Text = "L"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label38.Visible = False
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(842, 531)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(32, 17)
        Me.Label33.TabIndex = 81
        Me.Label33.Text = "ppm"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label33.Visible = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(812, 531)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 17)
        Me.Label34.TabIndex = 80
        Me.Label34.Text = "x"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label34.Visible = False
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(789, 532)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(102, 17)
        Me.Label35.TabIndex = 79
        Me.Label35.Text = "L"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label35.Visible = False
        '
        'txtUnit22
        '
        Me.txtUnit22.Location = New System.Drawing.Point(812, 507)
        Me.txtUnit22.Name = "txtUnit22"
        Me.txtUnit22.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit22.TabIndex = 78
        Me.txtUnit22.Text = "ppm"
        Me.txtUnit22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal22
        '
        Me.txtVal22.Location = New System.Drawing.Point(777, 507)
        Me.txtVal22.Name = "txtVal22"
        Me.txtVal22.Size = New System.Drawing.Size(35, 17)
        Me.txtVal22.TabIndex = 77
        Me.txtVal22.Text = "0"
        Me.txtVal22.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.txtVal22.Visible = False
        '
        'txtDescr22
        '
        Me.txtDescr22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr22.Location = New System.Drawing.Point(167, 520)
        Me.txtDescr22.Name = "txtDescr22"
        Me.txtDescr22.Size = New System.Drawing.Size(102, 17)
        Me.txtDescr22.TabIndex = 76
        Me.txtDescr22.Text = "L"
        Me.txtDescr22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtUnit21
        '
        Me.txtUnit21.Location = New System.Drawing.Point(835, 293)
        Me.txtUnit21.Name = "txtUnit21"
        Me.txtUnit21.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit21.TabIndex = 75
        Me.txtUnit21.Text = "ppm"
        Me.txtUnit21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit21.Visible = False
        '
        'txtVal21
        '
        Me.txtVal21.Location = New System.Drawing.Point(816, 490)
        Me.txtVal21.Name = "txtVal21"
        Me.txtVal21.Size = New System.Drawing.Size(35, 17)
        Me.txtVal21.TabIndex = 74
        Me.txtVal21.Text = "x"
        Me.txtVal21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtVal21.Visible = False
        '
        'txtDescr21
        '
        Me.txtDescr21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr21.Location = New System.Drawing.Point(789, 405)
        Me.txtDescr21.Name = "txtDescr21"
        Me.txtDescr21.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr21.TabIndex = 73
        Me.txtDescr21.Text = "Fans 2..6"
        Me.txtDescr21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr21.Visible = False
        '
        'txtUnit20
        '
        Me.txtUnit20.Location = New System.Drawing.Point(835, 276)
        Me.txtUnit20.Name = "txtUnit20"
        Me.txtUnit20.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit20.TabIndex = 72
        Me.txtUnit20.Text = "ppm"
        Me.txtUnit20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit20.Visible = False
        '
        'txtVal20
        '
        Me.txtVal20.Location = New System.Drawing.Point(816, 473)
        Me.txtVal20.Name = "txtVal20"
        Me.txtVal20.Size = New System.Drawing.Size(35, 17)
        Me.txtVal20.TabIndex = 71
        Me.txtVal20.Text = "x"
        Me.txtVal20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtVal20.Visible = False
        '
        'txtDescr20
        '
        Me.txtDescr20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr20.Location = New System.Drawing.Point(789, 388)
        Me.txtDescr20.Name = "txtDescr20"
        Me.txtDescr20.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr20.TabIndex = 70
        Me.txtDescr20.Text = "Fans 2..6"
        Me.txtDescr20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr20.Visible = False
        '
        'txtUnit19
        '
        Me.txtUnit19.Location = New System.Drawing.Point(835, 259)
        Me.txtUnit19.Name = "txtUnit19"
        Me.txtUnit19.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit19.TabIndex = 69
        Me.txtUnit19.Text = "ppm"
        Me.txtUnit19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit19.Visible = False
        '
        'txtVal19
        '
        Me.txtVal19.Location = New System.Drawing.Point(816, 456)
        Me.txtVal19.Name = "txtVal19"
        Me.txtVal19.Size = New System.Drawing.Size(35, 17)
        Me.txtVal19.TabIndex = 68
        Me.txtVal19.Text = "x"
        Me.txtVal19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtVal19.Visible = False
        '
        'txtDescr19
        '
        Me.txtDescr19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr19.Location = New System.Drawing.Point(789, 371)
        Me.txtDescr19.Name = "txtDescr19"
        Me.txtDescr19.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr19.TabIndex = 67
        Me.txtDescr19.Text = "Fans 2..6"
        Me.txtDescr19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr19.Visible = False
        '
        'txtUnit18
        '
        Me.txtUnit18.Location = New System.Drawing.Point(835, 344)
        Me.txtUnit18.Name = "txtUnit18"
        Me.txtUnit18.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit18.TabIndex = 66
        Me.txtUnit18.Text = "ppm"
        Me.txtUnit18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit18.Visible = False
        '
        'txtVal18
        '
        Me.txtVal18.Location = New System.Drawing.Point(789, 490)
        Me.txtVal18.Name = "txtVal18"
        Me.txtVal18.Size = New System.Drawing.Size(35, 17)
        Me.txtVal18.TabIndex = 65
        Me.txtVal18.Text = "x"
        Me.txtVal18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtVal18.Visible = False
        '
        'txtDescr18
        '
        Me.txtDescr18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr18.Location = New System.Drawing.Point(789, 439)
        Me.txtDescr18.Name = "txtDescr18"
        Me.txtDescr18.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr18.TabIndex = 64
        Me.txtDescr18.Text = "Fans 2..6"
        Me.txtDescr18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr18.Visible = False
        '
        'txtUnit17
        '
        Me.txtUnit17.Location = New System.Drawing.Point(835, 326)
        Me.txtUnit17.Name = "txtUnit17"
        Me.txtUnit17.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit17.TabIndex = 63
        Me.txtUnit17.Text = "ppm"
        Me.txtUnit17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit17.Visible = False
        '
        'txtVal17
        '
        Me.txtVal17.Location = New System.Drawing.Point(789, 473)
        Me.txtVal17.Name = "txtVal17"
        Me.txtVal17.Size = New System.Drawing.Size(35, 17)
        Me.txtVal17.TabIndex = 62
        Me.txtVal17.Text = "x"
        Me.txtVal17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtVal17.Visible = False
        '
        'txtDescr17
        '
        Me.txtDescr17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr17.Location = New System.Drawing.Point(789, 422)
        Me.txtDescr17.Name = "txtDescr17"
        Me.txtDescr17.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr17.TabIndex = 61
        Me.txtDescr17.Text = "Fans 2..6"
        Me.txtDescr17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr17.Visible = False
        '
        'txtUnit16
        '
        Me.txtUnit16.Location = New System.Drawing.Point(835, 310)
        Me.txtUnit16.Name = "txtUnit16"
        Me.txtUnit16.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit16.TabIndex = 60
        Me.txtUnit16.Text = "ppm"
        Me.txtUnit16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit16.Visible = False
        '
        'txtVal16
        '
        Me.txtVal16.Location = New System.Drawing.Point(789, 456)
        Me.txtVal16.Name = "txtVal16"
        Me.txtVal16.Size = New System.Drawing.Size(35, 17)
        Me.txtVal16.TabIndex = 59
        Me.txtVal16.Text = "x"
        Me.txtVal16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtVal16.Visible = False
        '
        'txtUnit15
        '
        Me.txtUnit15.Location = New System.Drawing.Point(547, 113)
        Me.txtUnit15.Name = "txtUnit15"
        Me.txtUnit15.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit15.TabIndex = 57
        Me.txtUnit15.Text = "ppm"
        Me.txtUnit15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal15
        '
        Me.txtVal15.Location = New System.Drawing.Point(487, 113)
        Me.txtVal15.Name = "txtVal15"
        Me.txtVal15.Size = New System.Drawing.Size(60, 17)
        Me.txtVal15.TabIndex = 56
        Me.txtVal15.Text = "0"
        Me.txtVal15.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr15
        '
        Me.txtDescr15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr15.Location = New System.Drawing.Point(390, 113)
        Me.txtDescr15.Name = "txtDescr15"
        Me.txtDescr15.Size = New System.Drawing.Size(102, 17)
        Me.txtDescr15.TabIndex = 55
        Me.txtDescr15.Text = "L"
        Me.txtDescr15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit14
        '
        Me.txtUnit14.Location = New System.Drawing.Point(302, 113)
        Me.txtUnit14.Name = "txtUnit14"
        Me.txtUnit14.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit14.TabIndex = 54
        Me.txtUnit14.Text = "ppm"
        Me.txtUnit14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal14
        '
        Me.txtVal14.Location = New System.Drawing.Point(242, 113)
        Me.txtVal14.Name = "txtVal14"
        Me.txtVal14.Size = New System.Drawing.Size(60, 17)
        Me.txtVal14.TabIndex = 53
        Me.txtVal14.Text = "0"
        Me.txtVal14.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr14
        '
        Me.txtDescr14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr14.Location = New System.Drawing.Point(162, 113)
        Me.txtDescr14.Name = "txtDescr14"
        Me.txtDescr14.Size = New System.Drawing.Size(73, 17)
        Me.txtDescr14.TabIndex = 52
        Me.txtDescr14.Text = "Current"
        Me.txtDescr14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit13
        '
        Me.txtUnit13.Location = New System.Drawing.Point(302, 130)
        Me.txtUnit13.Name = "txtUnit13"
        Me.txtUnit13.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit13.TabIndex = 51
        Me.txtUnit13.Text = "ppm"
        Me.txtUnit13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal13
        '
        Me.txtVal13.Location = New System.Drawing.Point(242, 130)
        Me.txtVal13.Name = "txtVal13"
        Me.txtVal13.Size = New System.Drawing.Size(60, 17)
        Me.txtVal13.TabIndex = 50
        Me.txtVal13.Text = "0"
        Me.txtVal13.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr13
        '
        Me.txtDescr13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr13.Location = New System.Drawing.Point(162, 130)
        Me.txtDescr13.Name = "txtDescr13"
        Me.txtDescr13.Size = New System.Drawing.Size(73, 17)
        Me.txtDescr13.TabIndex = 49
        Me.txtDescr13.Text = "L"
        Me.txtDescr13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtTitel1
        '
        Me.txtTitel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitel1.Location = New System.Drawing.Point(588, 116)
        Me.txtTitel1.Name = "txtTitel1"
        Me.txtTitel1.Size = New System.Drawing.Size(162, 17)
        Me.txtTitel1.TabIndex = 4
        Me.txtTitel1.Text = "Over Load Prediction"
        '
        'txtUnit12
        '
        Me.txtUnit12.Location = New System.Drawing.Point(768, 468)
        Me.txtUnit12.Name = "txtUnit12"
        Me.txtUnit12.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit12.TabIndex = 48
        Me.txtUnit12.Text = "ppm"
        Me.txtUnit12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit11
        '
        Me.txtUnit11.Location = New System.Drawing.Point(768, 451)
        Me.txtUnit11.Name = "txtUnit11"
        Me.txtUnit11.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit11.TabIndex = 47
        Me.txtUnit11.Text = "ppm"
        Me.txtUnit11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit10
        '
        Me.txtUnit10.Location = New System.Drawing.Point(547, 164)
        Me.txtUnit10.Name = "txtUnit10"
        Me.txtUnit10.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit10.TabIndex = 46
        Me.txtUnit10.Text = "ppm"
        Me.txtUnit10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit10.Visible = False
        '
        'txtUnit9
        '
        Me.txtUnit9.Location = New System.Drawing.Point(547, 147)
        Me.txtUnit9.Name = "txtUnit9"
        Me.txtUnit9.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit9.TabIndex = 45
        Me.txtUnit9.Text = "ppm"
        Me.txtUnit9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit9.Visible = False
        '
        'txtUnit8
        '
        Me.txtUnit8.Location = New System.Drawing.Point(547, 130)
        Me.txtUnit8.Name = "txtUnit8"
        Me.txtUnit8.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit8.TabIndex = 44
        Me.txtUnit8.Text = "ppm"
        Me.txtUnit8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit8.Visible = False
        '
        'txtUnit7
        '
        Me.txtUnit7.Location = New System.Drawing.Point(71, 350)
        Me.txtUnit7.Name = "txtUnit7"
        Me.txtUnit7.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit7.TabIndex = 43
        Me.txtUnit7.Text = "ppm"
        Me.txtUnit7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit6
        '
        Me.txtUnit6.Location = New System.Drawing.Point(71, 465)
        Me.txtUnit6.Name = "txtUnit6"
        Me.txtUnit6.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit6.TabIndex = 42
        Me.txtUnit6.Text = "ppm"
        Me.txtUnit6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit5
        '
        Me.txtUnit5.Location = New System.Drawing.Point(71, 404)
        Me.txtUnit5.Name = "txtUnit5"
        Me.txtUnit5.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit5.TabIndex = 41
        Me.txtUnit5.Text = "ppm"
        Me.txtUnit5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit4
        '
        Me.txtUnit4.Location = New System.Drawing.Point(768, 164)
        Me.txtUnit4.Name = "txtUnit4"
        Me.txtUnit4.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit4.TabIndex = 40
        Me.txtUnit4.Text = "ppm"
        Me.txtUnit4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit3
        '
        Me.txtUnit3.Location = New System.Drawing.Point(768, 147)
        Me.txtUnit3.Name = "txtUnit3"
        Me.txtUnit3.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit3.TabIndex = 39
        Me.txtUnit3.Text = "ppm"
        Me.txtUnit3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit2
        '
        Me.txtUnit2.Location = New System.Drawing.Point(71, 288)
        Me.txtUnit2.Name = "txtUnit2"
        Me.txtUnit2.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit2.TabIndex = 38
        Me.txtUnit2.Text = "ppm"
        Me.txtUnit2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit1
        '
        Me.txtUnit1.Location = New System.Drawing.Point(768, 363)
        Me.txtUnit1.Name = "txtUnit1"
        Me.txtUnit1.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit1.TabIndex = 37
        Me.txtUnit1.Text = "ppm"
        Me.txtUnit1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtUnit0
        '
        Me.txtUnit0.Location = New System.Drawing.Point(768, 346)
        Me.txtUnit0.Name = "txtUnit0"
        Me.txtUnit0.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit0.TabIndex = 36
        Me.txtUnit0.Text = "ppm"
        Me.txtUnit0.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal11
        '
        Me.txtVal11.Location = New System.Drawing.Point(708, 451)
        Me.txtVal11.Name = "txtVal11"
        Me.txtVal11.Size = New System.Drawing.Size(60, 17)
        Me.txtVal11.TabIndex = 35
        Me.txtVal11.Text = "0"
        Me.txtVal11.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr11
        '
        Me.txtDescr11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr11.Location = New System.Drawing.Point(588, 451)
        Me.txtDescr11.Name = "txtDescr11"
        Me.txtDescr11.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr11.TabIndex = 34
        Me.txtDescr11.Text = "L"
        Me.txtDescr11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal10
        '
        Me.txtVal10.Location = New System.Drawing.Point(487, 164)
        Me.txtVal10.Name = "txtVal10"
        Me.txtVal10.Size = New System.Drawing.Size(60, 17)
        Me.txtVal10.TabIndex = 33
        Me.txtVal10.Text = "0"
        Me.txtVal10.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.txtVal10.Visible = False
        '
        'txtDescr10
        '
        Me.txtDescr10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr10.Location = New System.Drawing.Point(391, 164)
        Me.txtDescr10.Name = "txtDescr10"
        Me.txtDescr10.Size = New System.Drawing.Size(100, 17)
        Me.txtDescr10.TabIndex = 32
        Me.txtDescr10.Text = "L"
        Me.txtDescr10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal9
        '
        Me.txtVal9.Location = New System.Drawing.Point(487, 147)
        Me.txtVal9.Name = "txtVal9"
        Me.txtVal9.Size = New System.Drawing.Size(60, 17)
        Me.txtVal9.TabIndex = 31
        Me.txtVal9.Text = "0"
        Me.txtVal9.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.txtVal9.Visible = False
        '
        'txtDescr9
        '
        Me.txtDescr9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr9.Location = New System.Drawing.Point(390, 147)
        Me.txtDescr9.Name = "txtDescr9"
        Me.txtDescr9.Size = New System.Drawing.Size(100, 17)
        Me.txtDescr9.TabIndex = 30
        Me.txtDescr9.Text = "L"
        Me.txtDescr9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal8
        '
        Me.txtVal8.Location = New System.Drawing.Point(487, 130)
        Me.txtVal8.Name = "txtVal8"
        Me.txtVal8.Size = New System.Drawing.Size(60, 17)
        Me.txtVal8.TabIndex = 29
        Me.txtVal8.Text = "0"
        Me.txtVal8.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.txtVal8.Visible = False
        '
        'txtDescr8
        '
        Me.txtDescr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr8.Location = New System.Drawing.Point(390, 130)
        Me.txtDescr8.Name = "txtDescr8"
        Me.txtDescr8.Size = New System.Drawing.Size(100, 17)
        Me.txtDescr8.TabIndex = 28
        Me.txtDescr8.Text = "L"
        Me.txtDescr8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal3
        '
        Me.txtVal3.Location = New System.Drawing.Point(706, 147)
        Me.txtVal3.Name = "txtVal3"
        Me.txtVal3.Size = New System.Drawing.Size(60, 17)
        Me.txtVal3.TabIndex = 27
        Me.txtVal3.Text = "0"
        Me.txtVal3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr3
        '
        Me.txtDescr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr3.Location = New System.Drawing.Point(588, 147)
        Me.txtDescr3.Name = "txtDescr3"
        Me.txtDescr3.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr3.TabIndex = 26
        Me.txtDescr3.Text = "L"
        Me.txtDescr3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal2
        '
        Me.txtVal2.Location = New System.Drawing.Point(9, 288)
        Me.txtVal2.Name = "txtVal2"
        Me.txtVal2.Size = New System.Drawing.Size(60, 17)
        Me.txtVal2.TabIndex = 25
        Me.txtVal2.Text = "0"
        Me.txtVal2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr2
        '
        Me.txtDescr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr2.Location = New System.Drawing.Point(9, 271)
        Me.txtDescr2.Name = "txtDescr2"
        Me.txtDescr2.Size = New System.Drawing.Size(143, 17)
        Me.txtDescr2.TabIndex = 24
        Me.txtDescr2.Text = "L"
        Me.txtDescr2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal1
        '
        Me.txtVal1.Location = New System.Drawing.Point(708, 363)
        Me.txtVal1.Name = "txtVal1"
        Me.txtVal1.Size = New System.Drawing.Size(60, 17)
        Me.txtVal1.TabIndex = 23
        Me.txtVal1.Text = "0"
        Me.txtVal1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr1
        '
        Me.txtDescr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr1.Location = New System.Drawing.Point(588, 363)
        Me.txtDescr1.Name = "txtDescr1"
        Me.txtDescr1.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr1.TabIndex = 22
        Me.txtDescr1.Text = "L"
        Me.txtDescr1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal0
        '
        Me.txtVal0.Location = New System.Drawing.Point(708, 346)
        Me.txtVal0.Name = "txtVal0"
        Me.txtVal0.Size = New System.Drawing.Size(60, 17)
        Me.txtVal0.TabIndex = 21
        Me.txtVal0.Text = "0"
        Me.txtVal0.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr0
        '
        Me.txtDescr0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr0.Location = New System.Drawing.Point(588, 346)
        Me.txtDescr0.Name = "txtDescr0"
        Me.txtDescr0.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr0.TabIndex = 20
        Me.txtDescr0.Text = "L"
        Me.txtDescr0.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal7
        '
        Me.txtVal7.Location = New System.Drawing.Point(13, 350)
        Me.txtVal7.Name = "txtVal7"
        Me.txtVal7.Size = New System.Drawing.Size(60, 17)
        Me.txtVal7.TabIndex = 19
        Me.txtVal7.Text = "0"
        Me.txtVal7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr7
        '
        Me.txtDescr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr7.Location = New System.Drawing.Point(9, 331)
        Me.txtDescr7.Name = "txtDescr7"
        Me.txtDescr7.Size = New System.Drawing.Size(143, 17)
        Me.txtDescr7.TabIndex = 18
        Me.txtDescr7.Text = "Hot Spot Temperature"
        Me.txtDescr7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal6
        '
        Me.txtVal6.Location = New System.Drawing.Point(13, 465)
        Me.txtVal6.Name = "txtVal6"
        Me.txtVal6.Size = New System.Drawing.Size(60, 17)
        Me.txtVal6.TabIndex = 17
        Me.txtVal6.Text = "0"
        Me.txtVal6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr6
        '
        Me.txtDescr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr6.Location = New System.Drawing.Point(9, 448)
        Me.txtDescr6.Name = "txtDescr6"
        Me.txtDescr6.Size = New System.Drawing.Size(143, 17)
        Me.txtDescr6.TabIndex = 16
        Me.txtDescr6.Text = "L"
        Me.txtDescr6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal5
        '
        Me.txtVal5.Location = New System.Drawing.Point(13, 404)
        Me.txtVal5.Name = "txtVal5"
        Me.txtVal5.Size = New System.Drawing.Size(60, 17)
        Me.txtVal5.TabIndex = 15
        Me.txtVal5.Text = "0"
        Me.txtVal5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr5
        '
        Me.txtDescr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr5.Location = New System.Drawing.Point(9, 387)
        Me.txtDescr5.Name = "txtDescr5"
        Me.txtDescr5.Size = New System.Drawing.Size(143, 17)
        Me.txtDescr5.TabIndex = 14
        Me.txtDescr5.Text = "L"
        Me.txtDescr5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal4
        '
        Me.txtVal4.Location = New System.Drawing.Point(706, 164)
        Me.txtVal4.Name = "txtVal4"
        Me.txtVal4.Size = New System.Drawing.Size(60, 17)
        Me.txtVal4.TabIndex = 13
        Me.txtVal4.Text = "0"
        Me.txtVal4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtDescr4
        '
        Me.txtDescr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr4.Location = New System.Drawing.Point(588, 164)
        Me.txtDescr4.Name = "txtDescr4"
        Me.txtDescr4.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr4.TabIndex = 12
        Me.txtDescr4.Text = "L"
        Me.txtDescr4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtVal12
        '
        Me.txtVal12.Location = New System.Drawing.Point(711, 468)
        Me.txtVal12.Name = "txtVal12"
        Me.txtVal12.Size = New System.Drawing.Size(57, 17)
        Me.txtVal12.TabIndex = 95
        Me.txtVal12.Text = "0"
        Me.txtVal12.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.picLogo)
        Me.Panel2.Location = New System.Drawing.Point(673, 33)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(125, 57)
        Me.Panel2.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "We take care of it."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLogo
        '
        Me.picLogo.Image = My.Resources.Resources.LogoName
        Me.picLogo.Location = New System.Drawing.Point(0, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(108, 27)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 9
        Me.picLogo.TabStop = False
        '
        'txtTitel
        '
        Me.txtTitel.AutoSize = True
        Me.txtTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitel.Location = New System.Drawing.Point(12, 30)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(341, 25)
        Me.txtTitel.TabIndex = 8
        Me.txtTitel.Text = "Transformer Monitoring Module"
        '
        'txtDescr12
        '
        Me.txtDescr12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr12.Location = New System.Drawing.Point(588, 468)
        Me.txtDescr12.Name = "txtDescr12"
        Me.txtDescr12.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr12.TabIndex = 7
        Me.txtDescr12.Text = "L"
        Me.txtDescr12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(158, 150)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(407, 363)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'edtTest
        '
        Me.edtTest.Location = New System.Drawing.Point(12, 517)
        Me.edtTest.Multiline = True
        Me.edtTest.Name = "edtTest"
        Me.edtTest.Size = New System.Drawing.Size(95, 34)
        Me.edtTest.TabIndex = 0
        Me.edtTest.Visible = False
        '
        'txtWarnung
        '
        Me.txtWarnung.AutoSize = True
        Me.txtWarnung.ForeColor = System.Drawing.Color.Red
        Me.txtWarnung.Location = New System.Drawing.Point(24, 65)
        Me.txtWarnung.Name = "txtWarnung"
        Me.txtWarnung.Size = New System.Drawing.Size(0, 13)
        Me.txtWarnung.TabIndex = 87
        '
        'butIconBar
        '
        Me.butIconBar.Appearance.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butIconBar.Appearance.Options.UseFont = True
        Me.butIconBar.Location = New System.Drawing.Point(4, 52)
        Me.butIconBar.Name = "butIconBar"
        Me.butIconBar.Size = New System.Drawing.Size(31, 14)
        Me.butIconBar.TabIndex = 89
        Me.butIconBar.Text = "s"
        '
        'panIconBar
        '
        Me.panIconBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.panIconBar.BackgroundImage = My.Resources.Resources.HGIconBar3
        Me.panIconBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panIconBar.Controls.Add(Me.picMPSelect)
        Me.panIconBar.Controls.Add(Me.picView)
        Me.panIconBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.panIconBar.Location = New System.Drawing.Point(0, 0)
        Me.panIconBar.Name = "panIconBar"
        Me.panIconBar.Size = New System.Drawing.Size(812, 27)
        Me.panIconBar.TabIndex = 88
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
        'picView
        '
        Me.picView.BackColor = System.Drawing.Color.Transparent
        Me.picView.Image = My.Resources.Resources.ViewChange
        Me.picView.Location = New System.Drawing.Point(57, 3)
        Me.picView.Name = "picView"
        Me.picView.Size = New System.Drawing.Size(48, 48)
        Me.picView.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picView.TabIndex = 3
        Me.picView.TabStop = False
        '
        'txtDescr23
        '
        Me.txtDescr23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr23.Location = New System.Drawing.Point(851, 371)
        Me.txtDescr23.Name = "txtDescr23"
        Me.txtDescr23.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr23.TabIndex = 90
        Me.txtDescr23.Text = "Oilpump2"
        Me.txtDescr23.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr23.Visible = False
        '
        'txtUnit23
        '
        Me.txtUnit23.Location = New System.Drawing.Point(909, 388)
        Me.txtUnit23.Name = "txtUnit23"
        Me.txtUnit23.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit23.TabIndex = 92
        Me.txtUnit23.Text = "ppm"
        Me.txtUnit23.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit23.Visible = False
        '
        'txtVal23
        '
        Me.txtVal23.Location = New System.Drawing.Point(849, 388)
        Me.txtVal23.Name = "txtVal23"
        Me.txtVal23.Size = New System.Drawing.Size(60, 17)
        Me.txtVal23.TabIndex = 91
        Me.txtVal23.Text = "0"
        Me.txtVal23.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.txtVal23.Visible = False
        '
        'txtDescr24
        '
        Me.txtDescr24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescr24.Location = New System.Drawing.Point(571, 597)
        Me.txtDescr24.Name = "txtDescr24"
        Me.txtDescr24.Size = New System.Drawing.Size(120, 17)
        Me.txtDescr24.TabIndex = 93
        Me.txtDescr24.Text = "Text 24 !!"
        Me.txtDescr24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtDescr24.Visible = False
        '
        'txtUnit24
        '
        Me.txtUnit24.Location = New System.Drawing.Point(721, 597)
        Me.txtUnit24.Name = "txtUnit24"
        Me.txtUnit24.Size = New System.Drawing.Size(32, 17)
        Me.txtUnit24.TabIndex = 95
        Me.txtUnit24.Text = "ppm"
        Me.txtUnit24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.txtUnit24.Visible = False
        '
        'txtVal24
        '
        Me.txtVal24.Location = New System.Drawing.Point(661, 597)
        Me.txtVal24.Name = "txtVal24"
        Me.txtVal24.Size = New System.Drawing.Size(60, 17)
        Me.txtVal24.TabIndex = 94
        Me.txtVal24.Text = "0"
        Me.txtVal24.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.txtVal24.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.picOilFan2)
        Me.Panel3.Controls.Add(Me.picOilFan1)
        Me.Panel3.Controls.Add(Me.picOilFan0)
        Me.Panel3.Location = New System.Drawing.Point(170, 540)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(94, 74)
        Me.Panel3.TabIndex = 96
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(95, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 13)
        Me.Label11.TabIndex = 93
        Me.Label11.Text = "3"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(57, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 92
        Me.Label12.Text = "2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 91
        Me.Label13.Text = "1"
        '
        'picOilFan2
        '
        Me.picOilFan2.Location = New System.Drawing.Point(86, 31)
        Me.picOilFan2.Name = "picOilFan2"
        Me.picOilFan2.Size = New System.Drawing.Size(32, 32)
        Me.picOilFan2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picOilFan2.TabIndex = 87
        Me.picOilFan2.TabStop = False
        Me.picOilFan2.Visible = False
        '
        'picOilFan1
        '
        Me.picOilFan1.Location = New System.Drawing.Point(48, 22)
        Me.picOilFan1.Name = "picOilFan1"
        Me.picOilFan1.Size = New System.Drawing.Size(32, 41)
        Me.picOilFan1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOilFan1.TabIndex = 86
        Me.picOilFan1.TabStop = False
        '
        'picOilFan0
        '
        Me.picOilFan0.Location = New System.Drawing.Point(10, 22)
        Me.picOilFan0.Name = "picOilFan0"
        Me.picOilFan0.Size = New System.Drawing.Size(32, 41)
        Me.picOilFan0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOilFan0.TabIndex = 85
        Me.picOilFan0.TabStop = False
        '
        'iLstOil
        '
        Me.iLstOil.ImageStream = CType(resources.GetObject("iLstOil.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iLstOil.TransparentColor = System.Drawing.Color.Transparent
        Me.iLstOil.Images.SetKeyName(0, "OelPumpe.png")
        Me.iLstOil.Images.SetKeyName(1, "OelPumpe2.png")
        '
        'frmTM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 622)
        Me.Controls.Add(Me.txtVal24)
        Me.Controls.Add(Me.txtVal15)
        Me.Controls.Add(Me.txtVal14)
        Me.Controls.Add(Me.txtVal13)
        Me.Controls.Add(Me.txtVal11)
        Me.Controls.Add(Me.txtVal10)
        Me.Controls.Add(Me.txtVal9)
        Me.Controls.Add(Me.txtVal8)
        Me.Controls.Add(Me.txtVal3)
        Me.Controls.Add(Me.txtVal1)
        Me.Controls.Add(Me.txtVal0)
        Me.Controls.Add(Me.txtVal4)
        Me.Controls.Add(Me.txtVal12)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.txtDescr24)
        Me.Controls.Add(Me.txtUnit24)
        Me.Controls.Add(Me.txtDescr23)
        Me.Controls.Add(Me.txtUnit23)
        Me.Controls.Add(Me.txtVal23)
        Me.Controls.Add(Me.butIconBar)
        Me.Controls.Add(Me.panIconBar)
        Me.Controls.Add(Me.txtDescr11)
        Me.Controls.Add(Me.txtDescr3)
        Me.Controls.Add(Me.txtDescr1)
        Me.Controls.Add(Me.txtDescr0)
        Me.Controls.Add(Me.txtDescr4)
        Me.Controls.Add(Me.txtDescr12)
        Me.Controls.Add(Me.txtDescr2)
        Me.Controls.Add(Me.txtDescr15)
        Me.Controls.Add(Me.txtDescr10)
        Me.Controls.Add(Me.txtDescr9)
        Me.Controls.Add(Me.txtDescr8)
        Me.Controls.Add(Me.txtDescr14)
        Me.Controls.Add(Me.txtDescr13)
        Me.Controls.Add(Me.txtWarnung)
        Me.Controls.Add(Me.txtDescr16)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.txtUnit22)
        Me.Controls.Add(Me.txtVal22)
        Me.Controls.Add(Me.txtDescr22)
        Me.Controls.Add(Me.txtUnit21)
        Me.Controls.Add(Me.txtVal21)
        Me.Controls.Add(Me.txtDescr21)
        Me.Controls.Add(Me.txtUnit20)
        Me.Controls.Add(Me.txtVal20)
        Me.Controls.Add(Me.txtDescr20)
        Me.Controls.Add(Me.txtUnit19)
        Me.Controls.Add(Me.txtVal19)
        Me.Controls.Add(Me.txtDescr19)
        Me.Controls.Add(Me.txtUnit18)
        Me.Controls.Add(Me.txtVal18)
        Me.Controls.Add(Me.txtDescr18)
        Me.Controls.Add(Me.txtUnit17)
        Me.Controls.Add(Me.txtVal17)
        Me.Controls.Add(Me.txtDescr17)
        Me.Controls.Add(Me.txtUnit16)
        Me.Controls.Add(Me.txtVal16)
        Me.Controls.Add(Me.txtUnit15)
        Me.Controls.Add(Me.txtUnit14)
        Me.Controls.Add(Me.txtUnit13)
        Me.Controls.Add(Me.txtTitel1)
        Me.Controls.Add(Me.txtUnit12)
        Me.Controls.Add(Me.txtUnit11)
        Me.Controls.Add(Me.txtUnit10)
        Me.Controls.Add(Me.txtUnit9)
        Me.Controls.Add(Me.txtUnit8)
        Me.Controls.Add(Me.txtUnit7)
        Me.Controls.Add(Me.txtUnit6)
        Me.Controls.Add(Me.txtUnit5)
        Me.Controls.Add(Me.txtUnit4)
        Me.Controls.Add(Me.txtUnit3)
        Me.Controls.Add(Me.txtUnit2)
        Me.Controls.Add(Me.txtUnit1)
        Me.Controls.Add(Me.txtUnit0)
        Me.Controls.Add(Me.txtVal2)
        Me.Controls.Add(Me.txtVal7)
        Me.Controls.Add(Me.txtDescr7)
        Me.Controls.Add(Me.txtVal6)
        Me.Controls.Add(Me.txtDescr6)
        Me.Controls.Add(Me.txtVal5)
        Me.Controls.Add(Me.txtDescr5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.txtTitel)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.edtTest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmTM"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picFan5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFan4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFan3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFan2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFan1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFan0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panIconBar.ResumeLayout(False)
        CType(Me.picMPSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.picOilFan2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOilFan1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOilFan0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents edtTest As System.Windows.Forms.TextBox
    Friend WithEvents txtTitel1 As System.Windows.Forms.Label
    Friend WithEvents txtDescr12 As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtVal12 As System.Windows.Forms.Label
    Friend WithEvents txtVal4 As System.Windows.Forms.Label
    Friend WithEvents txtDescr4 As System.Windows.Forms.Label
    Friend WithEvents txtVal5 As System.Windows.Forms.Label
    Friend WithEvents txtDescr5 As System.Windows.Forms.Label
    Friend WithEvents txtVal6 As System.Windows.Forms.Label
    Friend WithEvents txtDescr6 As System.Windows.Forms.Label
    Friend WithEvents txtVal7 As System.Windows.Forms.Label
    Friend WithEvents txtDescr7 As System.Windows.Forms.Label
    Friend WithEvents txtVal3 As System.Windows.Forms.Label
    Friend WithEvents txtDescr3 As System.Windows.Forms.Label
    Friend WithEvents txtVal2 As System.Windows.Forms.Label
    Friend WithEvents txtDescr2 As System.Windows.Forms.Label
    Friend WithEvents txtVal1 As System.Windows.Forms.Label
    Friend WithEvents txtDescr1 As System.Windows.Forms.Label
    Friend WithEvents txtVal0 As System.Windows.Forms.Label
    Friend WithEvents txtDescr0 As System.Windows.Forms.Label
    Friend WithEvents txtVal11 As System.Windows.Forms.Label
    Friend WithEvents txtDescr11 As System.Windows.Forms.Label
    Friend WithEvents txtVal10 As System.Windows.Forms.Label
    Friend WithEvents txtDescr10 As System.Windows.Forms.Label
    Friend WithEvents txtVal9 As System.Windows.Forms.Label
    Friend WithEvents txtDescr9 As System.Windows.Forms.Label
    Friend WithEvents txtVal8 As System.Windows.Forms.Label
    Friend WithEvents txtDescr8 As System.Windows.Forms.Label
    Friend WithEvents txtUnit0 As System.Windows.Forms.Label
    Friend WithEvents txtUnit1 As System.Windows.Forms.Label
    Friend WithEvents txtUnit2 As System.Windows.Forms.Label
    Friend WithEvents txtUnit3 As System.Windows.Forms.Label
    Friend WithEvents txtUnit4 As System.Windows.Forms.Label
    Friend WithEvents txtUnit5 As System.Windows.Forms.Label
    Friend WithEvents txtUnit6 As System.Windows.Forms.Label
    Friend WithEvents txtUnit7 As System.Windows.Forms.Label
    Friend WithEvents txtUnit8 As System.Windows.Forms.Label
    Friend WithEvents txtUnit9 As System.Windows.Forms.Label
    Friend WithEvents txtUnit10 As System.Windows.Forms.Label
    Friend WithEvents txtUnit11 As System.Windows.Forms.Label
    Friend WithEvents txtUnit12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtUnit13 As System.Windows.Forms.Label
    Friend WithEvents txtVal13 As System.Windows.Forms.Label
    Friend WithEvents txtDescr13 As System.Windows.Forms.Label
    Friend WithEvents txtUnit14 As System.Windows.Forms.Label
    Friend WithEvents txtVal14 As System.Windows.Forms.Label
    Friend WithEvents txtDescr14 As System.Windows.Forms.Label
    Friend WithEvents txtUnit15 As System.Windows.Forms.Label
    Friend WithEvents txtVal15 As System.Windows.Forms.Label
    Friend WithEvents txtDescr15 As System.Windows.Forms.Label
    Friend WithEvents txtUnit16 As System.Windows.Forms.Label
    Friend WithEvents txtVal16 As System.Windows.Forms.Label
    Friend WithEvents txtDescr16 As System.Windows.Forms.Label
    Friend WithEvents txtUnit17 As System.Windows.Forms.Label
    Friend WithEvents txtVal17 As System.Windows.Forms.Label
    Friend WithEvents txtDescr17 As System.Windows.Forms.Label
    Friend WithEvents txtUnit18 As System.Windows.Forms.Label
    Friend WithEvents txtVal18 As System.Windows.Forms.Label
    Friend WithEvents txtDescr18 As System.Windows.Forms.Label
    Friend WithEvents txtUnit19 As System.Windows.Forms.Label
    Friend WithEvents txtVal19 As System.Windows.Forms.Label
    Friend WithEvents txtDescr19 As System.Windows.Forms.Label
    Friend WithEvents txtUnit20 As System.Windows.Forms.Label
    Friend WithEvents txtVal20 As System.Windows.Forms.Label
    Friend WithEvents txtDescr20 As System.Windows.Forms.Label
    Friend WithEvents txtUnit21 As System.Windows.Forms.Label
    Friend WithEvents txtVal21 As System.Windows.Forms.Label
    Friend WithEvents txtDescr21 As System.Windows.Forms.Label
    Friend WithEvents txtUnit22 As System.Windows.Forms.Label
    Friend WithEvents txtVal22 As System.Windows.Forms.Label
    Friend WithEvents txtDescr22 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents tmrAni As System.Windows.Forms.Timer
    Friend WithEvents ilstFan As System.Windows.Forms.ImageList
    Friend WithEvents picFan0 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picFan5 As System.Windows.Forms.PictureBox
    Friend WithEvents picFan4 As System.Windows.Forms.PictureBox
    Friend WithEvents picFan3 As System.Windows.Forms.PictureBox
    Friend WithEvents picFan2 As System.Windows.Forms.PictureBox
    Friend WithEvents picFan1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtWarnung As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents butIconBar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents panIconBar As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picMPSelect As System.Windows.Forms.PictureBox
    Friend WithEvents picView As System.Windows.Forms.PictureBox
    Friend WithEvents txtDescr23 As System.Windows.Forms.Label
    Friend WithEvents txtUnit23 As System.Windows.Forms.Label
    Friend WithEvents txtVal23 As System.Windows.Forms.Label
    Friend WithEvents txtDescr24 As System.Windows.Forms.Label
    Friend WithEvents txtUnit24 As System.Windows.Forms.Label
    Friend WithEvents txtVal24 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents picOilFan2 As System.Windows.Forms.PictureBox
    Friend WithEvents picOilFan1 As System.Windows.Forms.PictureBox
    Friend WithEvents picOilFan0 As System.Windows.Forms.PictureBox
    Friend WithEvents iLstOil As System.Windows.Forms.ImageList
End Class
