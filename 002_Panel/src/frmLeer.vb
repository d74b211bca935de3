' Shows a station's COM3 views alone in a small modal form. DoDialog forces the IO-only view,
' scans the station for COM3 views, sizes the form around the first view's frame, starts the timer
' and blocks in ShowDialog. While the form is open, UpdatePanel routes each incoming answer to the
' view manager or to a device change, chosen by AntwortArt. If the scan finds no views, the
' caller's view is switched to WithIO and the form closes without showing.
Option Strict Off
Option Explicit On

Public Class frmLeer
    Inherits frmPanelBase

    ''' <summary>
    ''' Returns True on both exit paths, so callers learn about the outcome only through the ByRef
    ''' Station and ViewParams.
    ''' </summary>
    Friend Overrides Function DoDialog(ByRef Station As Panel.TDevice, ByRef ViewParams As TViewParams) As Boolean
        MyBase.DoDialog(Station, ViewParams)

        BaseViewParams.PanelView = EPanelViews.OnlyIO
        Me.Width = 15

        If GetShowIO(BaseViewParams.PanelView, BaseViewParams.PanelViewAddon) Then

            COM3ViewManager.Scan(Me, Station)

            ' Without any COM3 view the form closes before the timer starts, and the caller gets
            ' the WithIO view back in ViewParams.
            If COM3ViewManager.COM3ViewCount > 0 Then
                SetCmdSpecial(13, COM3ViewManager.ReglStatusAll())
                SetCmdSpecial(14, COM3ViewManager.ReglDescrAll())
                Me.Width = Me.Width + 10

                ' Height is the bottom edge of the first view's frame plus a 45 pixel margin, so a
                ' frame at Top 10 with Height 200 gives 255.
                Me.Height = Me.COM3ViewManager.COM3Views(0).Frame.Height + Me.COM3ViewManager.COM3Views(0).Frame.Top + 45
            Else
                IntMsgBox("Err_noCOM3", "", -1, "")
                ViewParams.PanelView = EPanelViews.WithIO
                DoDialog = True
                Me.Close()
                Exit Function
            End If
        End If

        AbfrageBefehle(15) = "Merkmal# TM"

        BaseBeforeTimerStart()

        TimerStart()

        Me.panIconBar.Height = 0
        Me.butIconBar.Top = 0
        ' Blocks until the form is hidden, either by OK or by a successful device or view change,
        ' and then hands the possibly changed view and next device back by reference.
        Me.ShowDialog()

        ViewParams = BaseViewParams
        Station = DevNext

        DoDialog = True

        Me.Close()
    End Function

    Friend Overrides Sub UpdatePanel()
        'Kopie von DoPanel - Teil
        Select Case AntwortArt
            Case ERegL_Dialoge.Dlg_COM3
                'COM3
                COM3ViewManager.COM3Update(Antwort)
            Case ERegL_Dialoge.Dlg_COM3Descr
                COM3ViewManager.COM3UpdateDescr(Antwort, ELAN_HRSrv.EEAKategorie.Andere)
            Case ERegL_Dialoge.Dlg_Device
                SuddenDeviceChange()
            Case ERegL_Dialoge.Dlg_Userdefined
                ' Any numeric answer above zero sets the flag, while text that Val cannot read
                ' yields 0 and clears it.
                BaseMerkmalTM = Val(Antwort) > 0
        End Select
    End Sub


    Private Sub GWDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        panIconBar.Tag = -1
        butIconBar.Tag = -1

        BackColorSet()
        BaseLoad()

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim result As Boolean = True
        If result Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Hide()
        Else
            MsgBox("Fehler bei Eingabe. ")
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.BaseClose()
    End Sub

    Private Sub frmCOM3_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        BaseMove()
    End Sub

    Private Sub frmCOM3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        BaseResize()
    End Sub


    Private Sub butIconBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIconBar.Click
        IconBarShow()
    End Sub
    ''' <summary>
    ''' Called without an argument, it toggles the bar: a height of 10 or less counts as hidden, so
    ''' the bar is shown at 58.
    ''' </summary>
    Friend Overrides Sub IconBarShow(Optional ByVal state As Boolean? = Nothing)
        If Not state.HasValue Then
            state = Me.panIconBar.Height <= 10
        End If

        If state.Value Then
            'anzeigen
            Me.panIconBar.Height = 58
            Me.butIconBar.Top = 58
        Else
            'verstecken
            Me.panIconBar.Height = 0
            Me.butIconBar.Top = 0
        End If
    End Sub

    '******************************
    ' Op.Modus AutoView
    '******************************
    Private Sub MPSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMPSelect.Click
        ' The form hides only when the device change succeeds, which ends the ShowDialog in
        ' DoDialog.
        IconBarShow(False)


        'Zielgerat auswählen
        If ChangeDevice() Then Me.Hide()

    End Sub
    Private Sub MPViews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picView.Click
        IconBarShow(False)

        'ViewAssistant starten
        If ChangeView() Then Me.Hide()

    End Sub

End Class
