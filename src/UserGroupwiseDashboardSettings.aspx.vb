Partial Public Class PharmacyStore_UserGroupwiseDashboardSettings
    Inherits System.Web.UI.Page

    Protected scripmanager1 As ScriptManager
    Protected WithEvents cmbUsers As DropDownList
    Protected chkAll As HtmlInputCheckBox
    Protected Headerdiv As HtmlGenericControl
    Protected divDash As HtmlGenericControl
    Protected WithEvents RptDasboard As Repeater
    Protected WithEvents btnReset As HtmlInputButton
    Protected WithEvents btnSave As HtmlInputButton
    Protected btnClose As HtmlInputButton
    Protected UpdatePanel1 As UpdatePanel
    Protected form1 As HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Load runs before the change and click handlers, so binding only on the first request
        ' keeps the list and its selection as restored from view state; a rebind here would reset
        ' the chosen group.
        If IsPostBack Then Return
        cmbUsers.DataSource = GetTable("SELECT ug_code, ug_name FROM user_groups ORDER BY ug_name")
        cmbUsers.DataTextField = "ug_name"
        cmbUsers.DataValueField = "ug_code"
        cmbUsers.DataBind()
        ' The save check and BindDashboards treat index 0, this placeholder, as no group chosen.
        cmbUsers.Items.Insert(0, New ListItem("--Select--", "0"))
    End Sub

    Protected Sub cmbUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbUsers.SelectedIndexChanged
        BindDashboards()
    End Sub

    Protected Sub btnReset_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.ServerClick
        ' Back on the placeholder, BindDashboards empties the repeater and hides the list and this
        ' button.
        cmbUsers.SelectedIndex = 0
        BindDashboards()
    End Sub

    ''' <summary>
    ''' Every row's order is checked before anything is written, so one bad entry stores nothing.
    ''' </summary>
    Protected Sub btnSave_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.ServerClick
        If cmbUsers.SelectedIndex <= 0 Then
            ShowMessage("Please select a user group.")
            Return
        End If
        Dim orders As New List(Of Object)
        For Each item As RepeaterItem In RptDasboard.Items
            Dim text As String = CType(item.FindControl("txtOrder"), HtmlInputText).Value.Trim()
            Dim order As Integer
            ' A blank box means no order and is stored as NULL. Other text must parse as a whole
            ' number, so "2.5" stops the save with a message naming that row's dashboard, looked
            ' up by its hidden code.
            If text <> "" AndAlso Not Integer.TryParse(text, order) Then
                Dim name As Object = GetTable("SELECT dbc_displayname FROM dashboards WHERE db_code = @p0", CInt(RowValue(item, "hiddbslno"))).Rows(0)(0)
                ShowMessage("Display order of " & name & " must be a whole number.")
                Return
            End If
            ' CObj gives If a common Object type for DBNull and Integer. The orders list keeps
            ' repeater order, so index i in the write loop below meets its own row.
            orders.Add(If(text = "", DBNull.Value, CObj(order)))
        Next
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using tran As NpgsqlTransaction = con.BeginTransaction()
                For i As Integer = 0 To RptDasboard.Items.Count - 1
                    Dim item As RepeaterItem = RptDasboard.Items(i)
                    ' ON CONFLICT needs a unique key on (ug_code, db_code); later saves of a group
                    ' overwrite the rows its first save inserted.
                    Using cmd As New NpgsqlCommand("INSERT INTO usergroup_dashboards (ug_code, db_code, charttype, dimension, displayorder, active) " &
                                                   "VALUES (@ug, @db, @type, @dim, @order, @active) ON CONFLICT (ug_code, db_code) DO UPDATE SET " &
                                                   "charttype = EXCLUDED.charttype, dimension = EXCLUDED.dimension, displayorder = EXCLUDED.displayorder, active = EXCLUDED.active", con, tran)
                        cmd.Parameters.AddWithValue("ug", CInt(cmbUsers.SelectedValue))
                        cmd.Parameters.AddWithValue("db", CInt(RowValue(item, "hiddbslno")))
                        cmd.Parameters.AddWithValue("type", RowValue(item, "cmbType"))
                        cmd.Parameters.AddWithValue("dim", RowValue(item, "cmbDimension"))
                        ' The explicit type lets a DBNull order go in as an integer NULL.
                        cmd.Parameters.AddWithValue("order", NpgsqlTypes.NpgsqlDbType.Integer, orders(i))
                        cmd.Parameters.AddWithValue("active", CType(item.FindControl("chkActive"), HtmlInputCheckBox).Checked)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                ' If a command throws before this, the uncommitted transaction is rolled back when
                ' it is disposed.
                tran.Commit()
            End Using
        End Using
        ShowMessage("Dashboard settings saved.")
        ' Rebinding reads the stored rows back, so the list re-sorts by the orders just saved.
        BindDashboards()
    End Sub

    ' Mono's HtmlSelect clears its markup options when the row is data-bound: bind them back from a copy.
    Protected Sub RptDasboard_ItemCreated(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles RptDasboard.ItemCreated
        For Each id As String In New String() {"cmbType", "cmbDimension"}
            Dim list As HtmlSelect = CType(e.Item.FindControl(id), HtmlSelect)
            If list Is Nothing Then Continue For
            ' ToList copies the options now, before binding clears them; a deferred query would
            ' read the emptied list.
            list.DataSource = list.Items.Cast(Of ListItem)().Select(Function(source) New ListItem(source.Text, source.Value)).ToList()
            list.DataTextField = "Text"
            list.DataValueField = "Value"
        Next
    End Sub

    Protected Sub RptDasboard_ItemDataBound(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles RptDasboard.ItemDataBound
        If e.Item.DataItem Is Nothing Then Return
        ' DataItem is a DataRowView over GetTable's result. Its column lookup falls back to a
        ' case-insensitive match, so the upper-case names find the lower-case columns.
        CType(e.Item.FindControl("cmbType"), HtmlSelect).Value = e.Item.DataItem("CHARTTYPE")
        CType(e.Item.FindControl("cmbDimension"), HtmlSelect).Value = e.Item.DataItem("DIMENSION")
        CType(e.Item.FindControl("chkActive"), HtmlInputCheckBox).Checked = e.Item.DataItem("ACTIVE")
    End Sub

    ' Lists every dashboard with the chosen group's settings, or hides the list when no group is chosen.
    Private Sub BindDashboards()
        Dim chosen As Boolean = cmbUsers.SelectedIndex > 0
        ' The group filter sits in the ON clause, not a WHERE, so dashboards the group has no row
        ' for still appear with CO, 2D, no order and inactive. Ordered ones come first: for
        ' Pharmacists, Stock Expiry (1) and Daily Sales (2), then the rest by name.
        RptDasboard.DataSource = If(chosen, GetTable("SELECT d.db_code, d.dbc_displayname, d.dbc_dashboardnote, s.displayorder, " &
            "COALESCE(s.charttype, 'CO') AS charttype, COALESCE(s.dimension, '2D') AS dimension, COALESCE(s.active, FALSE) AS active " &
            "FROM dashboards d LEFT JOIN usergroup_dashboards s ON s.db_code = d.db_code AND s.ug_code = @p0 " &
            "ORDER BY s.displayorder NULLS LAST, d.dbc_displayname", CInt(cmbUsers.SelectedValue)), Nothing)
        RptDasboard.DataBind()
        chkAll.Checked = False
        ' Mono's Style keeps what it parsed before the view state was loaded: setting the attribute anew refreshes it.
        divDash.Attributes("style") = divDash.Attributes("style")
        btnReset.Attributes("style") = btnReset.Attributes("style")
        divDash.Style("display") = If(chosen, "block", "none")
        btnReset.Style("display") = If(chosen, "inline-block", "none")
    End Sub

    ' The posted value of a row's hidden field or select.
    Private Shared Function RowValue(ByVal item As RepeaterItem, ByVal id As String) As String
        ' Value is resolved at run time, so one helper reads a hidden field or a select alike.
        Dim control As Object = item.FindControl(id)
        Return control.Value
    End Function

    Private Sub ShowMessage(ByVal message As String)
        ' Registering with the ScriptManager runs the alert after full and partial postbacks
        ' alike. JavaScriptStringEncode keeps quotes in the text from ending the string literal.
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "message", "alert('" & HttpUtility.JavaScriptStringEncode(message) & "');", True)
    End Sub

    Private Shared ReadOnly Property ConnectionString() As String
        Get
            Return System.Configuration.ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString
        End Get
    End Property

    Private Shared Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Using con As New NpgsqlConnection(ConnectionString), cmd As New NpgsqlCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            con.Open()
            Dim table As New DataTable()
            table.Load(cmd.ExecuteReader())
            Return table
        End Using
    End Function
End Class
