' Shows a caller-supplied message in a modal dialog and reports whether the user confirmed it with
' OK. DoDialog sets the caption and text, then blocks in ShowDialog. The OK handler sets the
' result and hides the form, which ends that wait. Closing with Cancel or Abort asks for
' confirmation if the modification flag is set.
Imports System.Windows.Forms


Public Class frmGWMessage

    Private DataWasModified As Boolean = False

    Public Function DoDialog(ByVal msg As String, _
        Optional ByVal title As String = "") As Boolean

        ' An empty title falls back to the application name, so the caption is never blank.
        If title = "" Then
            Me.Text = Project.AppName
        Else
            Me.Text = title
        End If
        Me.txtMessage.Text = msg
        Dim Result As DialogResult
        Result = Me.ShowDialog()
        If Result = Windows.Forms.DialogResult.OK Then
        End If
        ' The result is True only for OK; Cancel, Abort or closing with the window's X all give
        ' False.
        DoDialog = (Result = Windows.Forms.DialogResult.OK)
        Me.Close()
    End Function

    Private Sub GWDialog_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Me.Load
        ' Borrowing the main form's icon makes the dialog look like the rest of the application.
        Me.Icon = frmMain.Icon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

        Dim ok As Boolean
        ok = True        ' always true, just show methode

        If ok Then
            ' Setting DialogResult and hiding ends the ShowDialog wait in DoDialog, which then
            ' sees OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()        ' ohne abbruch schließen
        Else
            MsgBox("Fehler bei Eingabe. ")
        End If

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
    End Sub

    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing with the X sets Cancel for a modal form, so it takes this branch too. Answering
        ' No sets e.Cancel, which keeps the dialog open.
        Select Case Me.DialogResult
            Case Windows.Forms.DialogResult.Cancel, Windows.Forms.DialogResult.Abort
                If DataWasModified Then
                    If MsgBox("Änderungen wirklich verwerfen?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        e.Cancel = True
                    End If
                End If
            Case Else

        End Select

    End Sub


End Class
