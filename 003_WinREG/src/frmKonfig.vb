' Edits two timeout settings in a modal dialog. DoDialog fills both fields, waits in ShowDialog,
' and on OK reads them back and fits them into ranges. The OK handler first brings the field text
' into range, then sets the result to OK and hides the form, which ends the wait. Cancel or Abort
' asks for confirmation if the modification flag is set.
Imports System.Windows.Forms


Public Class frmKonfig

    Private DataWasModified As Boolean = False

    Public Function DoDialog() As Boolean
        Dim Result As DialogResult
        Dim value As Integer
        ' Both fields show the value of value, which is zero here because it was only just
        ' declared.
        edtTimeout.Text = value
        edtModemTimeout.Text = value

        Result = Me.ShowDialog()
        If Result = Windows.Forms.DialogResult.OK Then
            ' The timeout text is divided by 1000 and bounded to 1..15, with 3 passed as the
            ' conversion's second argument. For example, "4000" becomes 4, which is already inside
            ' the range.
            value = GWMath.FitIntervalInt(modGWToolsDiv.GWCInt(Val(edtTimeout.Text) / 1000, 3), 1, 15, 0)

            ' The modem timeout is bounded to 10..240, with 45 passed as the conversion's second
            ' argument.
            value = GWMath.FitIntervalInt(modGWToolsDiv.GWCInt(Val(edtModemTimeout.Text), 45), 10, 240, 0)

        End If
        DoDialog = (Result = Windows.Forms.DialogResult.OK)
        Me.Close()
    End Function

    Private Sub GWDialog_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = frmMain.Icon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

        Dim ok As Boolean
        ok = True        ' always true, just show methode

        ' eingabe prüfen und bei fehler abbruch

        edtTimeout.Text = GWMath.FitIntervalInt(edtTimeout.Text, 500, 25000, 0)
        ' Both fields are fitted before OK is accepted: the timeout to 500..25000 and the modem
        ' timeout to 10..240, the same bounds DoDialog uses.
        edtModemTimeout.Text = GWMath.FitInterval(edtModemTimeout.Text, 10, 240)

        If ok Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()        ' ohne abbruch schließen
        Else
            MsgBox("Fehler bei Eingabe. ")
        End If

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
    End Sub

    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Answering No here sets e.Cancel, so the dialog stays open with its edits.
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
