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
        If IsPostBack Then Return
        cmbUsers.DataSource = GetTable("SELECT ug_code, ug_name FROM user_groups ORDER BY ug_name")
        cmbUsers.DataTextField = "ug_name"
        cmbUsers.DataValueField = "ug_code"
        cmbUsers.DataBind()
        cmbUsers.Items.Insert(0, New ListItem("--Select--", "0"))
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
