Public Class frmAbout

    Public Sub DoDialog(ByVal CurrProj As TGWProject)
        With CurrProj
            Me.Text = "About " & .AppName

            Dim Appname As String = .PacketName
            ' The packet name is prepended only when non-empty; for example, packet "Pro" and app
            ' "Tool" give "Pro Tool", otherwise just "Tool".
            If Appname <> "" Then Appname = Appname & " " & .AppName Else Appname = .AppName
            txtAppName.Text = Appname

            Dim strCopy As String = "© "
            ' Years are inserted only when present, and the owner's city goes on its own line
            ' below the owner.
            If .CopyrightYears <> "" Then strCopy = strCopy & .CopyrightYears & " "
            strCopy = strCopy & "by " & .CopyrightOwner & vbNewLine & .CopyrightOwnerCity
            txtCopyright.Text = strCopy

            txtVersion.Text = "Version " & .Version & ",   " & .AppDate

            txtDevelopedBy.Text = GWLanguage.GWResString("id_frmabout_dev")
        End With
        Me.Show()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'kein Event aktuell
    End Sub

    Private Sub lnkLandaVex_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLandaVex.LinkClicked
        ' The mailer opens only when the label text has an @ after its first character; an @ at
        ' position 0 falls through to the browser.
        If lnkLandaVex.Text.IndexOf("@") > 0 Then
            ExecuteStdMailer("mail@landavex.example", False, "WinREG", "")
        Else : ExecuteStdBrowser("www.landavex.example", False)
        End If
    End Sub

    Private Sub lnkFendevexMail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFendevexMail.LinkClicked
        ExecuteStdMailer("info@a-fendevex.example", False, "WinREG", "")
    End Sub

    Private Sub lnkFendevexWeb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFendevexWeb.LinkClicked
        ExecuteStdBrowser("www.a-fendevex.example", False)
    End Sub

End Class
