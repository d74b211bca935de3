''' <summary>
''' Runs a modal device panel. DoDialog sets up MainDisplay, starts the base timer, blocks in
''' ShowDialog, then passes the view parameters and next device back through its ByRef arguments.
''' UpdatePanel sends each answer by its kind either to the display or to the device-change handler.
''' Key, load, close, resize and move events go to base-class helpers.
''' </summary>
Public Class frmGeneric


    Private DataWasModified As Boolean = False

    Friend Overrides Function DoDialog(ByRef Station As TDevice, ByRef ViewParams As TViewParams) As Boolean

        MyBase.DoDialog(Station, ViewParams)

        MainDisplay.Init(Me, 10, 10, 245, 256, Nothing, True)

        Me.BaseBeforeTimerStart()

        ' The timer must start before ShowDialog, which blocks until the form is hidden or closed.
        Me.TimerStart()

        Me.ShowDialog()

        ViewParams = Me.BaseViewParams

        Station = Me.DevNext

        Me.Close()

    End Function

    Friend Overrides Sub UpdatePanel()

        Dim Msg As String

        Msg = ""

        ' Answer kinds other than these two are ignored.
        Select Case Me.AntwortArt

            Case ERegL_Dialoge.Dlg_DD

                MainDisplay.UpdateDisplay(Antwort, Msg)

            Case ERegL_Dialoge.Dlg_Device

                Me.SuddenDeviceChange()

        End Select


    End Sub

    Private Sub frmGeneric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        'registriert, ob eine KEy-Taste gedrückt wurde

        If Me.BaseKeyPress(sender, e) Then Exit Sub

        ' Runs only when BaseKeyPress did not already handle the key.
        If Me.BaseKeySetStd(sender, e) Then Exit Sub

    End Sub

    Private Sub GWDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.BackColorSet()

        Me.BaseLoad()

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim b As Boolean

        b = True

        If b Then

            DialogResult = System.Windows.Forms.DialogResult.OK
            ' Hiding ends ShowDialog in DoDialog, which then reads the outputs and closes the
            ' form.
            Me.Hide()

        Else
            MsgBox("Fehler bei Eingabe. ")
        End If

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Me.BaseClose()

    End Sub

    Private Sub frmGeneric_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Me.BaseResize()

    End Sub

    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    Private Sub frmGeneric_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move

        Me.BaseMove()

    End Sub
End Class
