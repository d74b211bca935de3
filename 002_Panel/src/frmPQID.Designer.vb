<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPQID
    Inherits Panel.frmPanelBase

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
        Me.panMW2 = New System.Windows.Forms.Panel
        Me.panMW1 = New System.Windows.Forms.Panel
        Me.panStdLED = New System.Windows.Forms.Panel
        Me.butTest = New System.Windows.Forms.Button
        Me.butIconBar = New DevExpress.XtraEditors.SimpleButton
        Me.ibarMain = New System.Windows.Forms.ToolStrip
        Me.ibarButSel = New System.Windows.Forms.ToolStripButton
        Me.ibarButView = New System.Windows.Forms.ToolStripButton
        Me.txtStation = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.ibarMain.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panMW2
        '
        Me.panMW2.BackColor = System.Drawing.SystemColors.Window
        Me.panMW2.Location = New System.Drawing.Point(260, 58)
        Me.panMW2.Margin = New System.Windows.Forms.Padding(2)
        Me.panMW2.Name = "panMW2"
        Me.panMW2.Size = New System.Drawing.Size(137, 223)
        Me.panMW2.TabIndex = 39
        '
        'panMW1
        '
        Me.panMW1.BackColor = System.Drawing.SystemColors.Window
        Me.panMW1.Location = New System.Drawing.Point(107, 58)
        Me.panMW1.Margin = New System.Windows.Forms.Padding(2)
        Me.panMW1.Name = "panMW1"
        Me.panMW1.Size = New System.Drawing.Size(137, 223)
        Me.panMW1.TabIndex = 39
        '
        'panStdLED
        '
        Me.panStdLED.BackColor = System.Drawing.SystemColors.Window
        Me.panStdLED.Location = New System.Drawing.Point(10, 58)
        Me.panStdLED.Margin = New System.Windows.Forms.Padding(2)
        Me.panStdLED.Name = "panStdLED"
        Me.panStdLED.Size = New System.Drawing.Size(85, 223)
        Me.panStdLED.TabIndex = 39
        '
        'butTest
        '
        Me.butTest.Location = New System.Drawing.Point(8, 312)
        Me.butTest.Name = "butTest"
        Me.butTest.Size = New System.Drawing.Size(122, 20)
        Me.butTest.TabIndex = 31
        Me.butTest.Text = "Test"
        Me.butTest.UseVisualStyleBackColor = True
        Me.butTest.Visible = False
        '
        'butIconBar
        '
        Me.butIconBar.Appearance.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.butIconBar.Appearance.Options.UseFont = True
        Me.butIconBar.Location = New System.Drawing.Point(0, 58)
        Me.butIconBar.Name = "butIconBar"
        Me.butIconBar.Size = New System.Drawing.Size(31, 14)
        Me.butIconBar.TabIndex = 28
        Me.butIconBar.Tag = "-1"
        Me.butIconBar.Text = "s"
        '
        'ibarMain
        '
        Me.ibarMain.BackColor = System.Drawing.Color.DarkOrange
        Me.ibarMain.BackgroundImage = My.Resources.Resources.HGIconBar3
        Me.ibarMain.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ibarMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ibarButSel, Me.ibarButView})
        Me.ibarMain.Location = New System.Drawing.Point(0, 0)
        Me.ibarMain.Name = "ibarMain"
        Me.ibarMain.Size = New System.Drawing.Size(407, 55)
        Me.ibarMain.TabIndex = 1
        Me.ibarMain.Tag = "-1"
        Me.ibarMain.Text = "ToolStrip1"
        '
        'ibarButSel
        '
        Me.ibarButSel.BackColor = System.Drawing.Color.Transparent
        Me.ibarButSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ibarButSel.Image = My.Resources.Resources.SelStation
        Me.ibarButSel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ibarButSel.Name = "ibarButSel"
        Me.ibarButSel.Size = New System.Drawing.Size(52, 52)
        Me.ibarButSel.Text = "Station"
        Me.ibarButSel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ibarButSel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ibarButView
        '
        Me.ibarButView.BackColor = System.Drawing.Color.Transparent
        Me.ibarButView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ibarButView.Image = My.Resources.Resources.ViewChange
        Me.ibarButView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ibarButView.Name = "ibarButView"
        Me.ibarButView.Size = New System.Drawing.Size(52, 52)
        Me.ibarButView.Text = "Station"
        Me.ibarButView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ibarButView.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'txtStation
        '
        Me.txtStation.AutoSize = True
        Me.txtStation.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStation.Location = New System.Drawing.Point(7, 31)
        Me.txtStation.Name = "txtStation"
        Me.txtStation.Size = New System.Drawing.Size(63, 22)
        Me.txtStation.TabIndex = 30
        Me.txtStation.Text = "PQI-D"
        '
        'picLogo
        '
        Me.picLogo.Image = My.Resources.Resources.LogoName
        Me.picLogo.Location = New System.Drawing.Point(260, 22)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(108, 27)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 29
        Me.picLogo.TabStop = False
        '
        'frmPQID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(407, 292)
        Me.Controls.Add(Me.panMW2)
        Me.Controls.Add(Me.panMW1)
        Me.Controls.Add(Me.panStdLED)
        Me.Controls.Add(Me.butTest)
        Me.Controls.Add(Me.butIconBar)
        Me.Controls.Add(Me.ibarMain)
        Me.Controls.Add(Me.txtStation)
        Me.Controls.Add(Me.picLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPQID"
        Me.ShowIcon = True
        Me.ShowInTaskbar = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "PQI-D"
        Me.ibarMain.ResumeLayout(False)
        Me.ibarMain.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ibarMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ibarButSel As System.Windows.Forms.ToolStripButton
    Friend WithEvents butIconBar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtStation As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents butTest As System.Windows.Forms.Button
    Friend WithEvents ibarButView As System.Windows.Forms.ToolStripButton
    Friend WithEvents panStdLED As System.Windows.Forms.Panel
    Friend WithEvents panMW1 As System.Windows.Forms.Panel
    Friend WithEvents panMW2 As System.Windows.Forms.Panel
End Class
