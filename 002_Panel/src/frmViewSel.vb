' Choice of the panel view among those the device offers (frmPanelBase.ChangeView).
Public Class frmViewSel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The list holds the EPanelViews values themselves, so the selected item casts straight back
    ''' to the enum in DoDialog; a double click confirms just like OK, because butOK_Click handles
    ''' both.
    ''' </summary>
    Private WithEvents lstViews As New ListBox
    Private WithEvents butOK As New Button
    Private butCancel As New Button

    ''' <summary>Offers Views, preselects PanelView and returns the choice in PanelView.</summary>
    Public Function DoDialog(ByVal Views() As EPanelViews, ByRef PanelView As EPanelViews, ByRef PanelViewAddon As EPanelAddons) As Boolean
        lstViews.Items.Clear()
        For Each v As EPanelViews In Views
            lstViews.Items.Add(v)
        Next
        ' A PanelView that is not among Views leaves no item selected, so OK does nothing until
        ' the user picks one.
        lstViews.SelectedItem = PanelView
        lstViews.SetBounds(8, 8, 200, 100)
        butOK.Text = "OK"
        butOK.SetBounds(8, 116, 96, 24)
        butCancel.Text = "Abbrechen"
        butCancel.SetBounds(112, 116, 96, 24)
        ' Only Cancel closes by its own DialogResult; butOK has none, so OK closes the form only
        ' through butOK_Click.
        butCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lstViews, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(216, 148)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Ansicht"
        If Me.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False
        PanelView = CType(lstViews.SelectedItem, EPanelViews)
        Return True
    End Function

    ''' <summary>
    ''' Setting DialogResult ends ShowDialog with OK; with no selection the click is ignored and the
    ''' form stays open.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.Click, lstViews.DoubleClick
        If lstViews.SelectedItem IsNot Nothing Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
