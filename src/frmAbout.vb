''' <summary>
''' The About box. Labels carry text IDs that LocalizeForm replaces; %s in the title becomes the
''' program's title.
''' </summary>
Public Class frmAbout
    Inherits Form

    Private Const mstrWebSite As String = "https://vkb.example/"
    Private Const mstrEMail As String = "mailto:contact@vkb.example"

    Friend WithEvents lnkWebSite As New LinkLabel
    Friend WithEvents lnkEMail As New LinkLabel
    Friend WithEvents lnkDonate As New LinkLabel
    Friend WithEvents lblVersion As New Label
    Friend WithEvents btnOK As New Button

    Public Sub New()
        Dim y As Integer = 12
        ' Text IDs for the left-hand captions, stacked 26 pixels apart at y 12, 38, 64 and 90, so
        ' each sits level with lblVersion or one of the three links placed to its right.
        For Each strID As String In New String() {"2303", "2304", "2305", "2308"}
            Controls.Add(New Label With {.Text = strID, .AutoSize = True, .Location = New Point(12, y)})
            y += 26
        Next
        lblVersion.SetBounds(110, 12, 160, 20)
        lblVersion.Text = My.Application.Info.Version.ToString
        lnkWebSite.SetBounds(110, 38, 160, 20)
        lnkWebSite.Text = "2306"
        lnkEMail.SetBounds(110, 64, 160, 20)
        lnkEMail.Text = "2307"
        lnkDonate.SetBounds(110, 90, 160, 20)
        lnkDonate.Text = "2011"
        btnOK.SetBounds(195, 122, 75, 24)
        btnOK.Text = "2201"
        ' Setting DialogResult lets the button close the modal dialog without a Click handler, and
        ' AcceptButton makes Enter do the same.
        btnOK.DialogResult = DialogResult.OK
        Controls.AddRange(New Control() {lblVersion, lnkWebSite, lnkEMail, lnkDonate, btnOK})
        AcceptButton = btnOK
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(282, 156)
        ' The title is set to its ID before LocalizeForm so it is translated along with the
        ' controls. The %s placeholder exists only after that step, which is why
        ' ReplaceStringVariable comes last.
        Text = "2301"
        LocalizeForm(Me)
        Text = ReplaceStringVariable(Text, gstrApplicationTitle)
    End Sub

    Private Sub lnkWebSite_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkWebSite.LinkClicked
        ' Process.Start hands the address to the shell, which opens it with the default handler;
        ' for the mailto address that is the default mail program.
        Process.Start(mstrWebSite)
    End Sub

    Private Sub lnkEMail_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkEMail.LinkClicked
        Process.Start(mstrEMail)
    End Sub

    Private Sub lnkDonate_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDonate.LinkClicked
        OpenDonateWebPage()
    End Sub
End Class
