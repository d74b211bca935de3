Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectDev
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectDev))
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.lvDevices = New System.Windows.Forms.ListView()
        Me.ilstDevsLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ilstDevsSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.txtConn = New System.Windows.Forms.Label()
        Me.cmbConnList = New System.Windows.Forms.ComboBox()
        Me.txtStationen = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.edtConnection = New System.Windows.Forms.TextBox()
        Me.butShowConns = New DevExpress.XtraEditors.SimpleButton()
        Me.tmrAlive = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(9, 270)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 25)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "Schließen"
        Me.butOK.UseVisualStyleBackColor = True
        Me.butOK.Visible = False
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(128, 270)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 25)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Abbrechen"
        Me.butCancel.UseVisualStyleBackColor = True
        Me.butCancel.Visible = False
        '
        'lvDevices
        '
        Me.lvDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDevices.LargeImageList = Me.ilstDevsLarge
        Me.lvDevices.Location = New System.Drawing.Point(3, 103)
        Me.lvDevices.Name = "lvDevices"
        Me.lvDevices.Size = New System.Drawing.Size(541, 213)
        Me.lvDevices.SmallImageList = Me.ilstDevsSmall
        Me.lvDevices.TabIndex = 2
        Me.lvDevices.UseCompatibleStateImageBehavior = False
        '
        'ilstDevsLarge
        '
        Me.ilstDevsLarge.ImageStream = CType(resources.GetObject("ilstDevsLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilstDevsLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.ilstDevsLarge.Images.SetKeyName(0, "REG-D_32x32.png")
        Me.ilstDevsLarge.Images.SetKeyName(1, "PAN-D_32x32.png")
        Me.ilstDevsLarge.Images.SetKeyName(2, "REG-DP_32x32.png")
        Me.ilstDevsLarge.Images.SetKeyName(3, "REG-DA_32x32.png")
        Me.ilstDevsLarge.Images.SetKeyName(4, "PQ-schmal-32.png")
        Me.ilstDevsLarge.Images.SetKeyName(5, "REG-DPA_32x32.png")
        '
        'ilstDevsSmall
        '
        Me.ilstDevsSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilstDevsSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilstDevsSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'txtConn
        '
        Me.txtConn.AutoSize = True
        Me.txtConn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtConn.Location = New System.Drawing.Point(3, 12)
        Me.txtConn.Name = "txtConn"
        Me.txtConn.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.txtConn.Size = New System.Drawing.Size(541, 18)
        Me.txtConn.TabIndex = 4
        Me.txtConn.Text = "Aktive Verbindung"
        '
        'cmbConnList
        '
        Me.cmbConnList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbConnList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConnList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbConnList.Location = New System.Drawing.Point(391, 12)
        Me.cmbConnList.Name = "cmbConnList"
        Me.cmbConnList.Size = New System.Drawing.Size(289, 21)
        Me.cmbConnList.TabIndex = 5
        '
        'txtStationen
        '
        Me.txtStationen.AutoSize = True
        Me.txtStationen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtStationen.Location = New System.Drawing.Point(3, 82)
        Me.txtStationen.Name = "txtStationen"
        Me.txtStationen.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.txtStationen.Size = New System.Drawing.Size(541, 18)
        Me.txtStationen.TabIndex = 6
        Me.txtStationen.Text = "Geräte auf dieser Verbindung"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtConn, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lvDevices, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStationen, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(547, 319)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.edtConnection, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butShowConns, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(541, 24)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'edtConnection
        '
        Me.edtConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edtConnection.Enabled = False
        Me.edtConnection.Location = New System.Drawing.Point(3, 3)
        Me.edtConnection.Name = "edtConnection"
        Me.edtConnection.Size = New System.Drawing.Size(498, 20)
        Me.edtConnection.TabIndex = 9
        '
        'butShowConns
        '
        Me.butShowConns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.butShowConns.Location = New System.Drawing.Point(506, 2)
        Me.butShowConns.Margin = New System.Windows.Forms.Padding(2)
        Me.butShowConns.Name = "butShowConns"
        Me.butShowConns.Size = New System.Drawing.Size(33, 20)
        Me.butShowConns.TabIndex = 10
        Me.butShowConns.Text = "..."
        '
        'tmrAlive
        '
        Me.tmrAlive.Enabled = True
        Me.tmrAlive.Interval = 1000
        '
        'frmSelectDev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(547, 319)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.cmbConnList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectDev"
        Me.ShowInTaskbar = False
        Me.Text = " "
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents lvDevices As System.Windows.Forms.ListView
    Friend WithEvents ilstDevsSmall As System.Windows.Forms.ImageList
    Friend WithEvents ilstDevsLarge As System.Windows.Forms.ImageList
    Friend WithEvents txtConn As System.Windows.Forms.Label
    Friend WithEvents cmbConnList As System.Windows.Forms.ComboBox
    Friend WithEvents txtStationen As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents edtConnection As System.Windows.Forms.TextBox
    Friend WithEvents butShowConns As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tmrAlive As System.Windows.Forms.Timer
End Class
