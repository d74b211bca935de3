<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelBase
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Wird zum Überschreiben von Dispose verwendet, um Komponenten aus Formularen zu entfernen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Für Windows Form Designer erforderlich
    Private components As System.ComponentModel.IContainer
    'Hinweis: Die folgende Prozedur wird für den Windows Form Designer benötigt
    'Kann mit dem Windows Form Designer modifiziert werden.
    'Die Prozedur darf nicht mit dem Code Editor geändert werden.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelBase))
        Me.tmrZentral = New System.Windows.Forms.Timer(Me.components)
        Me.stycButtons = New DevExpress.XtraEditors.StyleController(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ilstIcons = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.stycButtons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrZentral
        '
        Me.tmrZentral.Interval = 350
        '
        'stycButtons
        '
        Me.stycButtons.LookAndFeel.SkinName = "Office 2007 Silver"
        Me.stycButtons.LookAndFeel.UseDefaultLookAndFeel = False
        Me.stycButtons.LookAndFeel.UseWindowsXPTheme = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "DP_0Suche.png")
        Me.ImageList1.Images.SetKeyName(1, "DP_2Pfeile.png")
        Me.ImageList1.Images.SetKeyName(2, "DP_Edrschluss.png")
        '
        'ilstIcons
        '
        Me.ilstIcons.ImageStream = CType(resources.GetObject("ilstIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilstIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilstIcons.Images.SetKeyName(0, "REG-D.ico")
        Me.ilstIcons.Images.SetKeyName(1, "PAN-D.ico")
        Me.ilstIcons.Images.SetKeyName(2, "REG-DP.ico")
        Me.ilstIcons.Images.SetKeyName(3, "PQ.ico")
        Me.ilstIcons.Images.SetKeyName(4, "PQ_32x32.png")
        '
        'frmPanelBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 230)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPanelBase"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "frmBase"
        CType(Me.stycButtons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrZentral As System.Windows.Forms.Timer
    Friend WithEvents stycButtons As DevExpress.XtraEditors.StyleController
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ilstIcons As System.Windows.Forms.ImageList
#End Region

End Class
