' Lets the user edit the program's appearance settings in the "Misc" section through Reg: button
' size, background mode, background colour or picture, and group title options. DoDialog fills the
' controls from the stored values, shows the form modally, and writes everything back only when
' the form returns OK. butOK_Click sets OK and hides the form, which ends ShowDialog inside
' DoDialog. BackColInt carries the chosen colour from loading, through the colour picker, to
' saving. The slider, the size box and the preview square are kept in step by their event
' handlers.
Imports System.Windows.Forms

Public Class frmSetupCC


    ''' <summary>
    ''' Upper limit for the button size. It sets the slider maximum, the clamp range and the range
    ''' shown in the label.
    ''' </summary>
    Const BUTTON_MAXSIZE = 150

    Private DataWasModified As Boolean = False
    Private PicSize As Integer
    ''' <summary>
    ''' Chosen background colour. It is kept here, not only in picBackCol, so the integer ToArgb
    ''' value can be written on OK.
    ''' </summary>
    Private BackColInt As System.Drawing.Color

    ''' <summary>
    ''' Returns True only when the form closes with OK. On any other result nothing is written to
    ''' Reg.
    ''' </summary>
    Public Function DoDialog() As Boolean
        Dim RetVal As Boolean
        Dim R As DialogResult

        ' ButtonSize
        PicSize = GWCInt(Reg.ReadCU("Misc", "ButtonSize", CStr(80)), 80)

        ' Hintergrundeinstellungen laden
        BackColInt = System.Drawing.Color.FromArgb(GWCInt(Reg.ReadCU("Misc", "BackColor", CStr(0)), 0))
        picBackCol.BackColor = BackColInt
        edtBackPicFN.Text = Reg.ReadCU("Misc", "BackPicFN", "")
        chkStretch.Checked = Reg.ReadCUBool("Misc", "BackPicStretch")

        chkShowTitles.Checked = Reg.ReadCUBool("Misc", "TitlesHide")

        chkGrpTitleColor.Checked = Reg.ReadCUBool("Misc", "TitlesColorBlack")

        ' Stored mode 1 selects a standard background, and BackGroundStdNr 0 picks the first one.
        ' Any other number picks the second, so mode 1 with number 5 checks radBackStd2. Mode 2
        ' selects the picture, and 0 or any unknown value selects the colour.
        Select Case GWCInt(Reg.ReadCU("Misc", "BackGroundMode", CStr(0)), 0)
            Case 1
                If (GWCInt(Reg.ReadCU("Misc", "BackGroundStdNr", CStr(0)), 0) = 0) Then
                    radBackStd1.Checked = True
                Else
                    radBackStd2.Checked = True
                End If
            Case 2
                radBackPic.Checked = True
            Case Else
                radBackCol.Checked = True
        End Select

        ' If the stored picture cannot be loaded, the file name is cleared, so pressing OK stores
        ' an empty name instead of the old one.
        If (Not TGWFileSupp.LoadImage(picBackPic.Image, edtBackPicFN.Text, False)) Then
            edtBackPicFN.Text = ""
        End If

        ' A stored size of 200 becomes 150 and 30 becomes 50 before it reaches the slider. Its
        ' Maximum is set next from the same constant.
        PicSize = CInt(FitInterval(PicSize, 50, BUTTON_MAXSIZE))
        sldPicSize.Maximum = BUTTON_MAXSIZE
        sldPicSize.Value = PicSize
        edtPicSize.Text = PicSize
        picBsp.Size = New System.Drawing.Size(sldPicSize.Value, sldPicSize.Value)

        ' Blocks until butOK hides the form or the form is closed some other way.
        R = Me.ShowDialog()
        If (R = Windows.Forms.DialogResult.OK) Then
            ' -------------------------------------------- 
            ' Ja
            ' -------------------------------------------- 
            Reg.WriteCU("Misc", "ButtonSize", CStr(sldPicSize.Value))

            ' The colour is saved as its signed ARGB integer, which FromArgb turns back into a
            ' colour on the next load.
            Reg.WriteCU("Misc", "BackColor", CStr(BackColInt.ToArgb()))
            Reg.WriteCU("Misc", "BackPicFN", edtBackPicFN.Text)
            Reg.WriteCUBool("Misc", "BackPicStretch", chkStretch.Checked)

            Reg.WriteCUBool("Misc", "TitlesHide", chkShowTitles.Checked)

            Reg.WriteCUBool("Misc", "TitlesColorBlack", chkGrpTitleColor.Checked)

            ' Writes the mode with the same numbers that DoDialog reads at load.
            If (radBackStd1.Checked Or radBackStd2.Checked) Then
                Reg.WriteCU("Misc", "BackGroundMode", CStr(1))
            ElseIf (radBackPic.Checked) Then
                Reg.WriteCU("Misc", "BackGroundMode", CStr(2))
            Else
                Reg.WriteCU("Misc", "BackGroundMode", CStr(0))
            End If

            Dim bgnr = 0
            If (radBackStd2.Checked) Then
                bgnr = 1
                ' Choosing the second standard background forces TitlesColorBlack to True. This
                ' overrides the checkbox value written just above.
                Reg.WriteCUBool("Misc", "TitlesColorBlack", True)
            End If
            Reg.WriteCU("Misc", "BackGroundStdNr", CStr(bgnr))
        End If
        RetVal = (R = Windows.Forms.DialogResult.OK)

        ' The form was only hidden by butOK, so it is closed here after the values have been read.
        Me.Close()
        Return RetVal
    End Function

    ''' <summary>
    ''' Captions come from resource strings, and the window takes its icon from frmMain.
    ''' </summary>
    Private Sub GWDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = frmMain.Icon

        butCancel.Text = GWResString("Id_Cancel")
        ' With the current limit the label reads the size caption followed by "(50 .. 150)".
        txtButtonSize.Text = GWResString("id_frmsetupcc_elsize") + " (50 .. " + CStr(BUTTON_MAXSIZE) + ")"
        GroupBox1.Text = GWResString("id_frmsetupcc_elsize")
        grpBack.Text = GWResString("id_frmsetupcc_bg")
        radBackPic.Text = GWResString("id_frmsetupcc_backpic")
        butBackPic.Text = GWResString("id_picture") + "..."
        chkStretch.Text = GWResString("id_frmsetupcc_stretch")
        radBackCol.Text = GWResString("id_frmsetupcc_bgcol")
        butBackCol.Text = GWResString("id_colour") + "..."

        chkShowTitles.Text = GWResString("id_frmsetupcc_hidegrptitle")
        chkGrpTitleColor.Text = GWResString("id_frmsetupcc_grptitleblack")

    End Sub

    ''' <summary>
    ''' Setting DialogResult to OK and hiding the form makes ShowDialog in DoDialog return OK.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim B As Boolean

        B = True

        If (B) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Else
            MsgBox("Fehler bei Eingabe. ")
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
    End Sub

    ''' <summary>
    ''' On Cancel or Abort with DataWasModified set, the user must confirm. Answering No sets
    ''' e.Cancel and keeps the form open.
    ''' </summary>
    Private Sub GWDialog_FormClosing(
            ByVal sender As Object,
            ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Select Case Me.DialogResult
            Case Windows.Forms.DialogResult.Cancel, _
                 Windows.Forms.DialogResult.Abort
                If (DataWasModified) Then
                    If (MsgBox("Änderungen wirklich verwerfen?", _
                            MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                        e.Cancel = True
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the size box and the square preview picBsp equal to the slider value.
    ''' </summary>
    Private Sub sldPicSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sldPicSize.ValueChanged
        edtPicSize.Text = sldPicSize.Value
        picBsp.Size = New System.Drawing.Size(sldPicSize.Value, sldPicSize.Value)
    End Sub

    ''' <summary>
    ''' Text that is not a number reads as 0 and becomes 50, and "300" becomes 150. The clamped
    ''' number is set on the slider and written back into the box.
    ''' </summary>
    Private Sub edtPicSize_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles edtPicSize.LostFocus
        Dim I As Integer

        I = GWCInt(edtPicSize.Text, 0)

        I = CInt(FitInterval(I, 50, BUTTON_MAXSIZE))
        ' Setting the slider raises sldPicSize_ValueChanged, which also resizes the preview.
        sldPicSize.Value = I
        edtPicSize.Text = I
    End Sub

    ''' <summary>
    ''' The picker opens at the current colour. Cancelling leaves BackColInt unchanged, and the
    ''' swatch is refreshed either way.
    ''' </summary>
    Private Sub butBackCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBackCol.Click
        Dim F As ColorDialog

        F = New ColorDialog()
        F.Color = BackColInt
        If (F.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            BackColInt = F.Color
        End If
        F = Nothing

        picBackCol.BackColor = BackColInt
    End Sub

    ''' <summary>
    ''' After a file is chosen, the picture is shown in picBackPic. If loading fails the name is
    ''' cleared, but picture mode is still selected.
    ''' </summary>
    Private Sub butBackPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBackPic.Click
        Dim OpenDlg As TGWOpenSaveDlg
        Dim FN As String

        OpenDlg = New TGWOpenSaveDlg

        FN = ""

        OpenDlg.SetParams("Misc", "DirBackPic", "", _
                          "Bilder|*.jpg;*.jpeg;*.bmp;*.png;*.wmf;*.gif", _
                          "jpg")

        If (OpenDlg.OpenDialog(FN, True)) Then
            edtBackPicFN.Text = FN
            If (Not TGWFileSupp.Image2Box(picBackPic, FN, False)) Then
                edtBackPicFN.Text = ""
            End If
            radBackPic.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking a standard background thumbnail selects its radio button.
    ''' </summary>
    Private Sub picBackStd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBackStd1.Click
        radBackStd1.Checked = True
    End Sub

    ''' <summary>
    ''' Same as the first thumbnail, for the second standard background.
    ''' </summary>
    Private Sub picBackStd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBackStd2.Click
        radBackStd2.Checked = True
    End Sub
End Class
