Public Class frmAbout

    Private DataWasModified As Boolean = False

    Public Function DoDialog(ByVal CurrProj As TGWProject) As Boolean

        With CurrProj
            Me.Text = "About " & .AppName

            Dim tmp As String = .PacketName
            ' The space is added only when a packet name exists, so "Pro" and "WinREG" give "Pro
            ' WinREG", while an empty packet name gives just "WinREG".
            If tmp <> "" Then tmp = tmp & " "
            tmp = tmp & .AppName
            txtAppName.Text = tmp

            tmp = "© "
            ' When the years are empty, both they and their trailing space are skipped. The owner
            ' and the city go on separate lines.
            If .CopyrightYears <> "" Then tmp = tmp & .CopyrightYears & " "
            tmp = tmp & "by " & .CopyrightOwner & vbCrLf & .CopyrightOwnerCity
            txtCopyright.Text = tmp

            txtVersion.Text = "Version " & .Version & ",   " & .AppDate

            txtDevelopedBy.Text = GWLanguage.GWResString("id_frmabout_dev")
        End With

        ' This returns once butOK hides the form or the form is closed another way.
        Dim RetWert As DialogResult = Me.ShowDialog()
        If RetWert = Windows.Forms.DialogResult.OK Then
        End If

        DoDialog = (RetWert = Windows.Forms.DialogResult.OK)
        ' Close is needed here because the OK path only hides the form.
        Me.Close()
    End Function
    Private Sub GWDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim DelimWertIsOK As Boolean
        DelimWertIsOK = True
        If DelimWertIsOK Then
            ' DoDialog turns this result into its True return value.
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Else
            DoMsgWarn("Fehler bei Eingabe. ", "", True, True)
        End If
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub GWDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'called When things such as Windows shutdown, or the parent control is closed

        Select Case DialogResult
            Case Windows.Forms.DialogResult.Cancel, Windows.Forms.DialogResult.Abort
                If DataWasModified Then
                    If Not DoMsgYesNo("Änderungen wirklich verwerfen?", "", True) Then e.Cancel = True ' stay here   
                End If
        End Select

    End Sub

    Private Sub lnkLandaVex_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLandaVex.LinkClicked

        ' An "@" found after the first character opens a mail program; any other text opens the
        ' browser.
        If lnkLandaVex.Text.IndexOf("@") > 0 Then
            ExecuteStdMailer("mail@devsoftware.example", False, "WinREG", "")
        Else
            ExecuteStdBrowser("www.devsoftware.example", False)
        End If

    End Sub
    Private Sub lnkFendevexMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFendevexMail.LinkClicked
        ExecuteStdMailer("info@vendor.example", False, "WinREG", "")
    End Sub

    Private Sub lnkFendevexWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFendevexWeb.LinkClicked
        ExecuteStdBrowser("www.vendor.example", False)
    End Sub
End Class
