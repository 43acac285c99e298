' Prints the five lookups of the database named by the arguments: type (SQL or PGSQL), connection string.
Module Program
    Sub Main(args As String())
        dsnCompType = args(0)
        dsnCompStr = args(1)
        Show("GetProjects", GetProjects())
        Show("GetItemCode", GetItemCode())
        Show("GetItemGroup", GetItemGroup())
        Show("GetItemType", GetItemType())
        Show("GetCtrlItems", GetCtrlItems())
    End Sub

    Sub Show(name As String, dt As DataTable)
        Console.WriteLine(name)
        For Each row As DataRow In dt.Rows
            Console.WriteLine(String.Join(vbTab, row.ItemArray))
        Next
    End Sub
End Module
