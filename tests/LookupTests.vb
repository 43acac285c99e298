' Runs the lookups on the PostgreSQL database of db/setup.sh.
Public Class LookupTests
    Const ConnStr = "Host=localhost;Database=enadb2000;Username=postgres;Password=postgres"

    ''' <summary>
    ''' Each test gets a new instance, so this points the shared module fields at the test database
    ''' before every test; they stay changed afterwards.
    ''' </summary>
    Public Sub New()
        dsnCompType = "PGSQL"
        dsnCompStr = ConnStr
    End Sub

    ' Empties the table, then puts in a row for each index of the column values.
    Private Shared Sub Fill(table As String, ParamArray columns As String()())
        ' One parameter per column array; unnest over them yields one row per index, e.g.
        ' {"P1","P2"},{"Zeta","Alpha"} gives rows (P1, Zeta) and (P2, Alpha).
        Dim names = columns.Select(Function(c, i) "@c" & i)
        ' Because select * fills columns by position, the arrays must follow the table's column
        ' order; the delete keeps rows from earlier tests out.
        Using conn As New NpgsqlConnection(ConnStr), cmd As New NpgsqlCommand($"delete from {table}; insert into {table} select * from unnest({String.Join(",", names)})", conn)
            For i = 0 To columns.Length - 1
                cmd.Parameters.AddWithValue("c" & i, columns(i))
            Next
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Keeps row order, so the assertions check the order the lookup returned.
    ''' </summary>
    Private Shared Function Column(dt As DataTable, name As String) As String()
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(name))).ToArray()
    End Function

    <Fact>
    Public Sub GetProjectsSortsByDescription()
        ' Codes ascend while descriptions descend, so only ordering by description puts P2 first.
        Fill("glprojects", {"P1", "P2"}, {"Zeta", "Alpha"})
        Assert.Equal({"P2", "P1"}, Column(GetProjects(), "projcode"))
    End Sub

    <Fact>
    Public Sub GetItemCodeSortsByDescription()
        Fill("icitems", {"I1", "I2"}, {"Zeta", "Alpha"})
        Assert.Equal({"I2", "I1"}, Column(GetItemCode(), "itemcode"))
    End Sub

    <Fact>
    Public Sub GetItemGroupSortsByGroup()
        Fill("icitemgroup", {"Tools", "Parts"})
        Assert.Equal({"Parts", "Tools"}, Column(GetItemGroup(), "itemgroup"))
    End Sub

    <Fact>
    Public Sub GetItemTypeSortsByType()
        Fill("icitemtype", {"Stock", "Service"})
        Assert.Equal({"Service", "Stock"}, Column(GetItemType(), "itemtype"))
    End Sub

    <Fact>
    Public Sub GetCtrlItemsSortsByDescription()
        Fill("icitemctrl", {"C1", "C2"}, {"Zeta", "Alpha"})
        Assert.Equal({"C2", "C1"}, Column(GetCtrlItems(), "ctrlcode"))
    End Sub

    <Fact>
    Public Sub GetdataRefusesUnknownType()
        ' The type check throws before any connection is opened.
        Dim e = Assert.Throws(Of ArgumentException)(Function() getdata("XYZ", ConnStr, "select 1"))
        Assert.Contains("XYZ", e.Message)
    End Sub
End Class
