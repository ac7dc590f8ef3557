' Each job of the page, run against the started site and its database (db/schema.sql's sample rows).
Public Class PageTests
    <Fact>
    Public Sub OpeningListsTheUserGroupsWithTheListHidden()
        Dim page As New PageSession()
        Dim options As String() = Regex.Matches(page.Html, "<option[^>]*>([^<]*)</option>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
        Assert.Equal({"--Select--", "Administrators", "Cashiers", "Pharmacists", "Store Managers"}, options)
        Assert.False(page.Shown("divDash"))
        Assert.False(page.Shown("btnReset"))
    End Sub
End Class
