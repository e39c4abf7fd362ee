Public Class About

    Private Sub Me_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not startPath Like "*Debug" Then On Error Resume Next
        ' The texts are taken each time the box opens, so they follow the current language and
        ' show the name and version as the main window shows them.
        Dim m = Application.OpenForms.OfType(Of Main).First
        lName.Text = m.lEFN.Text
        lVer.Text = m.lVer.Text
        Text = LangText("about") & m.lEFN.Text
        llCompany.Text = LangText(llCompany.AccessibleDescription)
        bOK.Text = LangText(bOK.AccessibleDescription)
    End Sub

    Private Sub llCompany_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCompany.LinkClicked
        If Not startPath Like "*Debug" Then On Error Resume Next
        Application.OpenForms.OfType(Of Main).First.OpenCompanyHome()
    End Sub

End Class
