''' <summary>
''' Lets the user choose the program language code ("deu", "fra" or "eng"). DoDialog reads the
''' stored code from the current-user registry, checks the matching radio button and shows the form
''' modally; on OK it writes the chosen code back to the registry and to two SaveSetting stores.
''' </summary>
Public Class frmLanguage
    Public Function DoDialog(ByRef sprache As String) As Boolean
        ' The value is lower-cased so that a stored "DEU" still matches.
        sprache = Reg.ReadPathCU("software\a-fendevex\WinREGServer\Misc", "Language", "eng").ToLower
        ' Any other code falls back to "eng", so exactly one radio button is checked.
        If sprache <> "deu" And sprache <> "fra" Then
            sprache = "eng"
        End If
        If sprache = "deu" Then
            radLanguage0.Checked = True
        ElseIf sprache = "fra" Then
            radLanguage2.Checked = True
        Else
            radLanguage1.Checked = True
        End If

        Me.Text = GWLanguage.GWResString("id_frmlang_title")

        Dim d As DialogResult
        d = Me.ShowDialog()
        If d = Windows.Forms.DialogResult.OK Then
            ' This mapping (0 = deu, 1 = eng, 2 = fra) must stay the same as the one above.
            If radLanguage0.Checked = True Then
                sprache = "deu"
            ElseIf radLanguage2.Checked = True Then
                sprache = "fra"
            Else
                sprache = "eng"
            End If
            Reg.WritePathCU("software\a-fendevex\WinREGServer\Misc", "Language", sprache)
            'save setting old style
            SaveSetting(AppName:="HRServer", Section:="Misc", Key:="Language", Setting:=sprache)
            SaveSetting(AppName:="WinREGServer", Section:="Misc", Key:="Language", Setting:=sprache)
        End If
        ' Returns True only on OK; otherwise sprache keeps the code that was read at the start.
        DoDialog = d = Windows.Forms.DialogResult.OK
        Me.Close()
    End Function

    Private Sub GWDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim validData As Boolean = True
        If validData Then
            ' Setting DialogResult makes ShowDialog in DoDialog return OK.
            Me.DialogResult = DialogResult.OK
            Me.Hide()
        Else
            MsgBox("Fehler bei Eingabe. ")
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
    End Sub
End Class
