<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.butOK = New System.Windows.Forms.Button()
        Me.txtAppName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtVersion = New System.Windows.Forms.Label()
        Me.txtCopyright = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDevelopedBy = New System.Windows.Forms.Label()
        Me.lnkLandaVex = New System.Windows.Forms.LinkLabel()
        Me.lnkFendevexWeb = New System.Windows.Forms.LinkLabel()
        Me.lnkFendevexMail = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.AutoSize = True
        Me.butOK.Location = New System.Drawing.Point(22, 320)
        Me.butOK.Margin = New System.Windows.Forms.Padding(2)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 23)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'txtAppName
        '
        Me.txtAppName.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAppName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtAppName.Location = New System.Drawing.Point(15, 15)
        Me.txtAppName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtAppName.Name = "txtAppName"
        Me.txtAppName.Size = New System.Drawing.Size(426, 25)
        Me.txtAppName.TabIndex = 2
        Me.txtAppName.Text = "WinREG Panel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(20, 43)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(408, 6)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'txtVersion
        '
        Me.txtVersion.AutoSize = True
        Me.txtVersion.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtVersion.Location = New System.Drawing.Point(18, 52)
        Me.txtVersion.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(0, 16)
        Me.txtVersion.TabIndex = 6
        '
        'txtCopyright
        '
        Me.txtCopyright.AutoSize = True
        Me.txtCopyright.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopyright.Location = New System.Drawing.Point(19, 81)
        Me.txtCopyright.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(238, 17)
        Me.txtCopyright.TabIndex = 7
        Me.txtCopyright.Text = "1997 -2012 by A.Fendevex GmbH && Co.KG"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(21, 125)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Web:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 143)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "E-mail:"
        '
        'txtDevelopedBy
        '
        Me.txtDevelopedBy.AutoSize = True
        Me.txtDevelopedBy.BackColor = System.Drawing.Color.Transparent
        Me.txtDevelopedBy.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDevelopedBy.Location = New System.Drawing.Point(20, 178)
        Me.txtDevelopedBy.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.txtDevelopedBy.Name = "txtDevelopedBy"
        Me.txtDevelopedBy.Size = New System.Drawing.Size(277, 17)
        Me.txtDevelopedBy.TabIndex = 12
        Me.txtDevelopedBy.Text = "Entwicklung durch Dortavan Datensysteme, Lauf"
        '
        'lnkLandaVex
        '
        Me.lnkLandaVex.AutoSize = True
        Me.lnkLandaVex.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLandaVex.Location = New System.Drawing.Point(94, 205)
        Me.lnkLandaVex.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkLandaVex.Name = "lnkLandaVex"
        Me.lnkLandaVex.Size = New System.Drawing.Size(96, 17)
        Me.lnkLandaVex.TabIndex = 14
        Me.lnkLandaVex.TabStop = True
        Me.lnkLandaVex.Text = "www.LandaVex.example"
        '
        'lnkFendevexWeb
        '
        Me.lnkFendevexWeb.AutoSize = True
        Me.lnkFendevexWeb.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFendevexWeb.Location = New System.Drawing.Point(94, 125)
        Me.lnkFendevexWeb.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkFendevexWeb.Name = "lnkFendevexWeb"
        Me.lnkFendevexWeb.Size = New System.Drawing.Size(105, 17)
        Me.lnkFendevexWeb.TabIndex = 15
        Me.lnkFendevexWeb.TabStop = True
        Me.lnkFendevexWeb.Text = "www.a-fendevex.example"
        '
        'lnkFendevexMail
        '
        Me.lnkFendevexMail.AutoSize = True
        Me.lnkFendevexMail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFendevexMail.Location = New System.Drawing.Point(94, 143)
        Me.lnkFendevexMail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lnkFendevexMail.Name = "lnkFendevexMail"
        Me.lnkFendevexMail.Size = New System.Drawing.Size(109, 17)
        Me.lnkFendevexMail.TabIndex = 16
        Me.lnkFendevexMail.TabStop = True
        Me.lnkFendevexMail.Text = "info@a-fendevex.example"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(198, 190)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(266, 163)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(466, 358)
        Me.Controls.Add(Me.lnkFendevexMail)
        Me.Controls.Add(Me.lnkFendevexWeb)
        Me.Controls.Add(Me.lnkLandaVex)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCopyright)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtAppName)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.txtDevelopedBy)
        Me.Controls.Add(Me.PictureBox2)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmAbout"
        Me.Text = "WinREG Panel"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents txtAppName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtVersion As System.Windows.Forms.Label
    Friend WithEvents txtCopyright As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDevelopedBy As System.Windows.Forms.Label
    Friend WithEvents lnkLandaVex As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkFendevexWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkFendevexMail As System.Windows.Forms.LinkLabel
End Class
