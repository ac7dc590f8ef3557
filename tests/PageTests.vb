' Each job of the page, run against the started site and its database (db/schema.sql's sample rows).
Public Class PageTests
    ''' <summary>
    ''' Code of the Pharmacists group in the sample rows.
    ''' </summary>
    Private Const Pharmacists As String = "2"

    <Fact>
    Public Sub OpeningListsTheUserGroupsWithTheListHidden()
        Dim page As New PageSession()
        ' On first render the repeater is empty, so these are the group list's options: the
        ' placeholder, then names in order.
        Dim options As String() = Regex.Matches(page.Html, "<option[^>]*>([^<]*)</option>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
        Assert.Equal({"--Select--", "Administrators", "Cashiers", "Pharmacists", "Store Managers"}, options)
        Assert.False(page.Shown("divDash"))
        Assert.False(page.Shown("btnReset"))
    End Sub

    <Fact>
    Public Sub ChoosingAGroupListsEveryDashboardWithThatGroupsSettings()
        Dim page As New PageSession()
        ' Posting with the list as event target raises its change handler. Dashboards with a
        ' stored order lead, and the rest follow by name with CO, 2D, no order and inactive.
        page.Post("cmbUsers", "cmbUsers", Pharmacists)
        Assert.Equal({"1|Stock Expiry|PI|3D|1|True", "2|Daily Sales|DO|2D|2|False",
                      "3|Purchase Summary|CO|2D||False", "4|Top Selling Items|CO|2D||False"}, page.Rows())
        Assert.True(page.Shown("divDash"))
        Assert.True(page.Shown("btnReset"))

        ' Group 1's rows must replace the previous group's, not join them.
        page.Post("cmbUsers", "cmbUsers", "1")
        Assert.Equal("1|Daily Sales|CO|3D|1|True", page.Rows()(0))

        page.Post("cmbUsers", "cmbUsers", "0")
        Assert.Empty(page.Rows())
        Assert.False(page.Shown("divDash"))
    End Sub

    <Fact>
    Public Sub CheckAllTicksAndClearsEveryActiveBox()
        Dim page As New PageSession()
        page.Post("cmbUsers", "cmbUsers", Pharmacists)
        ' The script clicks check-all twice and writes the row boxes' states onto the body, where
        ' they survive into the dumped DOM.
        Dim dom As String = page.RunInBrowser("var all = document.getElementById('chkAll'), seen = [];" &
            "function boxes() { return Array.prototype.map.call(document.getElementsByClassName('chkclass'), function (c) { return c.checked; }).join(); }" &
            "all.click(); seen.push(boxes()); all.click(); seen.push(boxes()); document.body.setAttribute('data-seen', seen.join(' / '));")
        Assert.Contains("data-seen=""true,true,true,true / false,false,false,false""", dom)
    End Sub

    <Fact>
    Public Sub CloseClosesTheWindow()
        ' window.close is replaced so the click leaves a mark in the DOM instead of closing the
        ' headless window.
        Dim dom As String = New PageSession().RunInBrowser("window.close = function () { document.body.setAttribute('data-closed', 'yes'); };" &
            "document.getElementById('btnClose').click();")
        Assert.Contains("data-closed=""yes""", dom)
    End Sub

    <Fact>
    Public Sub ResetReturnsToTheOpeningState()
        Dim page As New PageSession()
        page.Post("cmbUsers", "cmbUsers", Pharmacists)
        page.Post("btnReset")
        Assert.Equal("0", page.FormFields()("cmbUsers"))
        Assert.False(page.Shown("divDash"))
        Assert.False(page.Shown("btnReset"))
        Assert.Empty(page.Rows())
    End Sub

    <Fact>
    Public Sub SaveStoresEveryRowOfTheChosenGroup()
        ' Group 2's rows are kept to show the save touches only the chosen group.
        Dim pharmacists As String() = PageSession.Stored(2)
        Dim page As New PageSession()
        page.Post("cmbUsers", "cmbUsers", "3")
        ' In group 3's list ctl01 is Daily Sales (code 1) and ctl02 Purchase Summary (code 4).
        ' Other rows post as rendered, and " 1 " checks trimming.
        page.Post("btnSave", "RptDasboard$ctl01$cmbType", "DO", "RptDasboard$ctl01$cmbDimension", "3D", "RptDasboard$ctl01$txtOrder", "2",
                  "RptDasboard$ctl01$chkActive", "on", "RptDasboard$ctl02$cmbType", "PI", "RptDasboard$ctl02$txtOrder", " 1 ")
        Assert.Contains("alert('Dashboard settings saved.')", page.Html)
        Assert.Equal({"1|DO|3D|2|True", "2|CO|2D||False", "3|CO|2D||False", "4|PI|2D|1|False"}, PageSession.Stored(3))
        Assert.Equal(pharmacists, PageSession.Stored(2))

        page = New PageSession()
        page.Post("cmbUsers", "cmbUsers", "3")
        ' Reopening sorts by the saved orders, so Purchase Summary (1) now leads Daily Sales (2).
        Assert.Equal({"1|Purchase Summary|PI|2D|1|False", "2|Daily Sales|DO|3D|2|True",
                      "3|Stock Expiry|CO|2D||False", "4|Top Selling Items|CO|2D||False"}, page.Rows())
    End Sub

    <Fact>
    Public Sub SaveRefusesAnOrderThatIsNotAWholeNumber()
        Dim page As New PageSession()
        page.Post("cmbUsers", "cmbUsers", "4")
        ' The third row, Stock Expiry, gets "2.5". The valid first-row order is not stored either,
        ' since checking ends before any write.
        page.Post("btnSave", "RptDasboard$ctl01$txtOrder", "1", "RptDasboard$ctl03$txtOrder", "2.5")
        Assert.Contains("alert('Display order of Stock Expiry must be a whole number.')", page.Html)
        Assert.Empty(PageSession.Stored(4))
    End Sub

    <Fact>
    Public Sub SaveWithNoGroupChosenStoresNothing()
        ' Stored rows are counted over groups 1 to 4 before and after the save.
        Dim before As Integer = Enumerable.Range(1, 4).Sum(Function(group) PageSession.Stored(group).Length)
        Dim page As New PageSession()
        page.Post("btnSave")
        Assert.Contains("alert('Please select a user group.')", page.Html)
        Assert.Equal(before, Enumerable.Range(1, 4).Sum(Function(group) PageSession.Stored(group).Length))
    End Sub
End Class
