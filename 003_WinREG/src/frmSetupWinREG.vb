''' <summary>
''' Modal setup dialog whose caller gets True only when OK set the OK result, and False for any
''' other way of closing. DoDialog blocks in ShowDialog until butOK_Click sets the OK result or the
''' form is closed another way, then closes the form itself. FormClosing asks the user before a
''' Cancel or Abort close goes ahead while DataWasModified is True.
''' </summary>
Public Class frmSetupWinREG
    ''' <summary>
    ''' Read in FormClosing to decide whether a Cancel or Abort close needs a confirmation prompt
    ''' first.
    ''' </summary>
    Private DataWasModified As Boolean = False
    '---------------------------------------------------------------------------   
    ' Function	    : DoDialog()
    ' Description   : Shows the dialog modally, returns True on OK
    '---------------------------------------------------------------------------
    Public Function DoDialog() As Boolean

        Select Case MyBase.ShowDialog

            Case Windows.Forms.DialogResult.OK
                DoDialog = True

            Case Else
                DoDialog = False
        End Select

        ' Runs after ShowDialog has returned, so FormClosing sees the DialogResult already chosen.
        Me.Close()

    End Function

    Private Sub GWDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the icon from the main window.
        Me.Icon = My.Forms.frmMain.Icon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim bResult As Boolean

        bResult = True

        If bResult Then

            ' Setting DialogResult on a modal form ends ShowDialog, so DoDialog returns True.
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Hide()

        Else

            MsgBox("Fehler bei Eingabe. ")

        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click

    End Sub
    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case Me.DialogResult

            Case Windows.Forms.DialogResult.Cancel, Windows.Forms.DialogResult.Abort
                'nicht abspeichern
                If DataWasModified Then     ' changes done by the user 

                    If MsgBox("Änderungen wirklich verwerfen?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                        ' Cancelling the close keeps the dialog open, so the user's changes
                        ' survive a No answer.
                        e.Cancel = True

                    End If

                End If
        End Select

    End Sub
End Class
