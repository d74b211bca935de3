''' <summary>
''' Reusable modal dialog that asks for one or two text values. Each public DoDialog entry point
''' first sets private mode flags (password, numeric, big multiline, select-all, directory, go-top)
''' and then calls DoDialogIntern or DoDialogIntern2. Those two fill the controls, size the form and
''' call ShowDialog. butOK_Click checks the input against the flags and only then sets the OK
''' result. The ByRef arguments are overwritten with trimmed text only on OK. The flags stay on the
''' instance between calls, because nothing resets them.
''' </summary>
Public Class frmInput

    ''' <summary>
    ''' EmptyAllowed_ is set on every call. The other flags are set in New and changed only by the
    ''' entry points.
    ''' </summary>
    Private EmptyAllowed_, InputPW_, InputNumber_, InputBig_, SelAll_, InputDir_, GoTop_ As Boolean

    Public Sub New()

        InputPW_ = False
        InputNumber_ = False
        InputBig_ = False
        ' By default, existing text is fully selected when the dialog opens.
        SelAll_ = True
        InputDir_ = False
        GoTop_ = False

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

#Region "Form Procedures"
    Public Function DoDialog(ByRef txt As String, _
                             ByVal Descr As String, _
                             ByVal Title As String, _
                             Optional ByVal EmptyAllowed As Boolean = False) As Boolean
        Dim Result As Boolean

        Result = DoDialogIntern(txt, Descr, Title, EmptyAllowed)
        ' The form is closed once the modal dialog has returned.
        Close()

        Return Result
    End Function

    Public Function DoDialogBig(ByRef txt As String, _
                        ByVal Descr As String, _
                        ByVal Title As String, _
                        Optional ByVal EmptyAllowed As Boolean = False, Optional GoTop As Boolean = False) As Boolean
        Dim Result As Boolean

        ' Big mode places the caret instead of selecting all. GoTop is passed on to EBUnselect.
        InputBig_ = True
        SelAll_ = False
        GoTop_ = GoTop

        Result = DoDialogIntern(txt, Descr, Title, EmptyAllowed)
        Close()

        Return Result
    End Function

    Public Function DoDialogBig2(ByRef txt1 As String, _
                                 ByRef txt2 As String, _
                                 ByVal Descr1 As String, _
                                 ByVal Descr2 As String, _
                                 ByVal Title As String, _
                                 Optional ByVal EmptyAllowed As Boolean = False) As Boolean
        Dim Result As Boolean

        InputBig_ = True
        SelAll_ = False

        ' In the two-field big layout, only the second box becomes multiline.
        Result = DoDialogIntern2(txt1, txt2, Descr1, Descr2, Title, EmptyAllowed)
        Close()

        Return Result
    End Function

    Public Function DoDialogNum(ByRef txt As String, _
                                ByVal Descr As String, _
                                ByVal Title As String, _
                                Optional ByVal EmptyAllowed As Boolean = False) As Boolean
        Dim Result As Boolean

        ' The mode is set before DoDialog runs, so butOK_Click rejects non-numeric text.
        InputNumber_ = True

        Result = DoDialog(txt, Descr, Title, EmptyAllowed)

        Return Result
    End Function

    Public Function DoDialogGetPW(ByRef PW As String, _
                                  Optional ByVal AllowEmptyPW As Boolean = False) As Boolean
        Dim Buf, Descr1, Descr2 As String

        Buf = ""
        ' Password mode masks both boxes and requires them to match. The second entry lands in Buf
        ' and is discarded.
        InputPW_ = True
        Descr1 = "Passwort"
        Descr2 = "Passwort wiederholen"

        Return DoDialogIntern2(PW, Buf, Descr1, Descr2, "Neues Passwort eingeben", AllowEmptyPW)
    End Function

    Public Function DoDialogDir(ByRef FileName1 As String, _
                                ByVal Descr1 As String, _
                                ByVal Title As String, _
                                Optional ByVal InputDir As Boolean = False) As Boolean

        SelAll_ = False
        InputDir_ = InputDir

        ' With the browse button shown and the box read-only, the path can only be changed through
        ' GetFileName.
        butDir1.Visible = True
        edtInput.ReadOnly = True
        edtInput.Text = FileName1

        Dim Result As Boolean

        ' Empty is not allowed, so OK stays blocked until a path has been chosen.
        Result = DoDialogIntern(FileName1, Descr1, Title, False)
        Close()

        Return Result
    End Function

    Public Function DoDialogDir2(ByRef FileName1 As String, _
                                 ByRef Filename2 As String, _
                                 ByVal Descr1 As String, _
                                 ByVal Descr2 As String, _
                                 ByVal Title As String, _
                                 Optional ByVal InputDir As Boolean = False) As Boolean

        SelAll_ = False

        butDir1.Visible = True
        butDir2.Visible = True
        InputDir_ = InputDir
        edtInput.ReadOnly = True
        edtInput2.ReadOnly = True
        edtInput.Text = FileName1
        edtInput2.Text = Filename2

        Dim Result As Boolean

        ' Empty is allowed here, and the OK check only looks at the first box anyway.
        Result = DoDialogIntern2(FileName1, Filename2, Descr1, Descr2, Title, True)
        Close()

        Return Result
    End Function

    Private Function DoDialogIntern(ByRef txt As String, _
                        ByVal Descr As String, _
                        ByVal Title As String, _
                        Optional ByVal EmptyAllowed As Boolean = False) As Boolean
        Dim MDlgResult As System.Windows.Forms.DialogResult

        txtDescr.Text = Descr
        edtInput.Text = txt
        ' Selection is only adjusted when there is initial text.
        If txt <> "" Then
            If SelAll_ Then
                EBSelAll(edtInput)
            Else
                EBUnselect(edtInput, GoTop_)
            End If
        End If
        ' An empty title falls back to Project.AppNameShort. DoDialogIntern2 does not do this.
        If Title = "" Then
            Me.Text = Project.AppNameShort
        Else
            Me.Text = Title
        End If
        EmptyAllowed_ = EmptyAllowed
        With edtInput
            ' Big mode enlarges the form and the box. AcceptButton is cleared so that Enter goes
            ' to the multiline box instead of confirming.
            If InputBig_ Then
                Me.Height = 411
                .Multiline = True
                .Height = 233
                .ScrollBars = ScrollBars.Both
                butOK.Top = 327
                butCancel.Top = butOK.Top
                Me.AcceptButton = Nothing
            End If
        End With

        MDlgResult = ShowDialog()
        ' Cancel or closing the window leaves txt unchanged.
        If MDlgResult = Windows.Forms.DialogResult.OK Then txt = edtInput.Text.Trim
        Return (MDlgResult = Windows.Forms.DialogResult.OK)
    End Function

    Private Function DoDialogIntern2(ByRef txt1 As String, _
            ByRef txt2 As String, _
            ByVal Descr1 As String, _
            ByVal Descr2 As String, _
            ByVal Title As String, _
            Optional ByVal EmptyAllowed As Boolean = False) As Boolean
        Dim MDlgResult As System.Windows.Forms.DialogResult

        EmptyAllowed_ = EmptyAllowed
        Me.Text = Title
        If InputPW_ Then
            edtInput.PasswordChar = "*"
            edtInput2.PasswordChar = "*"
        End If
        txtDescr.Text = Descr1
        txtDescr2.Text = Descr2
        txtDescr2.Visible = True
        edtInput.Text = txt1
        If txt1 <> "" Then
            If SelAll_ Then
                EBSelAll(edtInput)
            Else
                EBUnselect(edtInput, False)
            End If
        End If
        edtInput2.Text = txt2
        edtInput2.Visible = True
        ' The form height must fit the second row: 480 with the tall multiline box, 280 otherwise,
        ' with the buttons moved below.
        If InputBig_ Then
            Me.Height = 480
            With edtInput2
                .Multiline = True
                .Height = 233
                .ScrollBars = ScrollBars.Both
            End With
            butOK.Top = 390
            butCancel.Top = butOK.Top
            Me.AcceptButton = Nothing
        Else
            Me.Height = 280
            butOK.Top = 180
            butCancel.Top = butOK.Top
        End If

        MDlgResult = ShowDialog()
        If MDlgResult = Windows.Forms.DialogResult.OK Then
            txt1 = edtInput.Text.Trim
            txt2 = edtInput2.Text.Trim
        End If
        Return (MDlgResult = Windows.Forms.DialogResult.OK)
    End Function
#End Region

#Region "Events"
    Private Sub GWDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim CurStyle As TGWStyleProps

        Me.Icon = Project.AppIcon

        ' Applies the current style settings to the form and to every control, including the
        ' hidden ones.
        CurStyle = CurrentStyleProps
        With CurStyle
            .StyleDialog(Me)
            .StyleEditbox(edtInput)
            .StyleEditbox(edtInput2)
            .StyleButton(butOK, True)
            .StyleButton(butCancel, True)
            .StyleButton(butDir1, False)
            .StyleButton(butDir2, False)
        End With
        CurStyle = Nothing
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Only the first box is checked, and after trimming, so text made only of spaces counts as
        ' empty.
        If edtInput.Text.Trim = "" Then
            If EmptyAllowed_ = False Then
                DoMsgWarn("Err_NoEmptyInput", "", True, False)
                Exit Sub
            End If
        End If

        If InputPW_ Then
            ' The two passwords are compared untrimmed, although the returned value is trimmed.
            If edtInput.Text <> edtInput2.Text Then
                DoMsgWarn("Err_PWNoMatch", "", True, False)
                Exit Sub
            End If
        End If
        ' The numeric check is skipped for empty input, which EmptyAllowed_ already governs.
        If InputNumber_ AndAlso edtInput.Text.Trim <> "" Then
            If Not IsNumeric(edtInput.Text) Then
                DoMsgWarn("Err_MustBeNumeric", "", True, False)
                Exit Sub
            End If
        End If
        ' Setting DialogResult ends ShowDialog in the calling DoDialog method.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub butDir1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDir1.Click
        GetFileName(True)
    End Sub

    Private Sub butDir2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDir2.Click
        GetFileName(False)
    End Sub

    Private Sub GetFileName(ByVal Feld1 As Boolean)
        Dim OpenSaveDlg As New TGWOpenSaveDlg
        Dim Filename As String

        ' Feld1 picks which box supplies the start path and receives the result.
        Filename = IIf(Feld1, edtInput.Text, edtInput2.Text)
        OpenSaveDlg.SetParams("", "", "", "All Files (*.*)|*.*", "")
        ' InputDir_ chooses between a folder picker and a file-open dialog. The box changes only
        ' when the picker returns True.
        If InputDir_ Then
            If OpenSaveDlg.OpenPath(Filename) Then
                If Feld1 Then
                    edtInput.Text = Filename
                Else
                    edtInput2.Text = Filename
                End If
            End If
        Else
            If OpenSaveDlg.OpenDialog(Filename, True) Then
                If Feld1 Then
                    edtInput.Text = Filename
                Else
                    edtInput2.Text = Filename
                End If
            End If
        End If
    End Sub
#End Region

End Class
