''' <summary>
''' Runs fixed, sorted lookup queries on the project and item tables, each passing the shared
''' dsnCompType and dsnCompStr settings to getdata and returning its DataTable.
''' </summary>
Public Module ICModule
    Public Function GetProjects() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select * from glprojects order by projdesc")
    End Function
    Public Function GetItemCode() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select * from icitems order by itemdesc")
    End Function
    Public Function GetItemGroup() As DataTable
        ' Only the itemgroup column is selected, unlike the select * queries here, so callers get
        ' just that one field.
        Return getdata(dsnCompType, dsnCompStr, "select itemgroup from icitemgroup order by itemgroup")
    End Function
    Public Function GetItemType() As DataTable
        ' Also selects a single column, itemType, sorted by its own value.
        Return getdata(dsnCompType, dsnCompStr, "select itemType from icitemType order by itemtype")
    End Function
    Public Function GetCtrlItems() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select * from icitemctrl order by ctrldesc")
    End Function
End Module
