' Drives the running page over HTTP as a browser does: each post carries the form's fields as last rendered.
Public Class PageSession
    Public Const Url As String = "http://127.0.0.1:8080/PharmacyStore/UserGroupwiseDashboardSettings.aspx"

    Public Property Html As String

    Public Sub New()
        Using client As New WebClient()
            Html = client.DownloadString(Url)
        End Using
    End Sub

    Public Function Shown(ByVal id As String) As Boolean
        Return Not Regex.IsMatch(Regex.Match(Html, "<[^>]* id=""" & id & """[^>]*>").Value, "display\s*:\s*none")
    End Function
End Class
