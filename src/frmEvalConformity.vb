''' <summary>
''' Evaluation-period dialog in which every button except Close opens a web page through
''' Process.Start. The problem-report and suggestion pages receive the running assembly's file
''' version as a query value. The purchase button takes its address from Reseller_Pages.
''' </summary>
Public Class frmEvalConformity

    Private Sub CloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseForm.Click
        Me.Close()

    End Sub

    Private Sub ProblemReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProblemReport.Click
        ' The version is read from the file behind the executing assembly, and the license number
        ' sent is always the literal "Evaluation".
        Dim strVersionNumber As String = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion

        System.Diagnostics.Process.Start("http://www.calratro.example/problem-calratro.htm?product=CalraTro-Pro-SVR&versionnumber=" & strVersionNumber & _
                                         "&licensenumber=Evaluation")
    End Sub

    Private Sub SuggestImprovement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuggestImprovement.Click
        ' Spaces in the assembly name or version are replaced with %20 so the query string stays a
        ' single address. No other characters are encoded.
        System.Diagnostics.Process.Start(Replace("http://www.calratro.example/product-suggest-calratro.htm?product=" & System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "&version=" & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion, " ", "%20"))
    End Sub

    Private Sub Purchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Purchase.Click
        System.Diagnostics.Process.Start(Reseller_Pages.strReseller_Product_Page)
    End Sub

    Private Sub Contact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Contact.Click
        System.Diagnostics.Process.Start("http://www.calratro.example/contactus-calratro.htm")
    End Sub
End Class
