' Runs fixed, sorted SELECT queries on the icitems, icitemgroup, icitemType and icitemctrl tables,
' passing each with dsnCompType and dsnCompStr to getdata and returning its DataTable.
Imports MySql.Data.MySqlClient
Module ICModule
    Function GetItemCode() As DataTable
        Dim SQL As String = "select * from icitems order by itemdesc"
        Return getdata(dsnCompType, dsnCompStr, SQL)
    End Function
    Function GetItemGroup() As DataTable
        ' Only the one name column comes back, unlike the select * lookups.
        Dim SQL As String = "select itemgroup from icitemgroup order by itemgroup"
        Return getdata(dsnCompType, dsnCompStr, SQL)
    End Function
    Function GetItemType() As DataTable
        Dim SQL As String = "select itemType from icitemType order by itemtype"
        Return getdata(dsnCompType, dsnCompStr, SQL)
    End Function
    Function GetCtrlItems() As DataTable
        Dim SQL As String = "select * from icitemctrl order by ctrldesc"
        Return getdata(dsnCompType, dsnCompStr, SQL)
    End Function
End Module
