Imports MySql.Data.MySqlClient
Imports Xunit

''' <summary>
''' Checks the item lookup functions against rows seeded in a local MySQL database. Before each
''' test, the constructor sets the shared connection fields and replaces each table's rows through
''' Seed, inserting them out of sorted order. Each fact passes a lookup's table to Check, which
''' compares its column names and its first column, both joined by commas.
''' </summary>
Public Class ICModuleTests
    ' Seeds its own rows out of order into the database that test.sh makes.
    Public Sub New()
        dsnCompType = "MySQL"
        dsnCompStr = "Server=localhost;Database=enadb2000;Uid=ic;Pwd=icpass"
        Using cn As New MySqlConnection(dsnCompStr)
            cn.Open()
            Seed(cn, "icitems", 4, "A1", "gamma", "g", "t", "B1", "beta", "g", "t", "C1", "alpha", "g", "t")
            Seed(cn, "icitemgroup", 1, "tools", "bolts", "nuts")
            Seed(cn, "icitemType", 1, "stock", "asset", "service")
            Seed(cn, "icitemctrl", 2, "1", "zeta", "2", "alpha", "3", "mid")
        End Using
    End Sub

    Private Shared Sub Seed(cn As MySqlConnection, table As String, n As Integer, ParamArray v() As String)
        Call New MySqlCommand("delete from " & table, cn).ExecuteNonQuery()
        ' Steps through v in rows of n values, so v's length must be a multiple of n; for icitems,
        ' n=4 over 12 values gives r=0,4,8, which makes three rows.
        For r = 0 To v.Length - 1 Step n
            ' For n=2 the text becomes values (@p0,@p1), matched by the parameters added on the
            ' next line.
            Dim cmd As New MySqlCommand("insert into " & table & " values (@p" & String.Join(",@p", Enumerable.Range(0, n)) & ")", cn)
            For i = 0 To n - 1 : cmd.Parameters.AddWithValue("@p" & i, v(r + i)) : Next
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ' Checks the columns that come back and the first column's values in row order.
    Private Shared Sub Check(dt As DataTable, cols As String, firstColumn As String)
        Assert.Equal(cols, String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        Assert.Equal(firstColumn, String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r(0))))
    End Sub

    <Fact> Sub ItemCodesHaveEveryColumnSortedByDescription()
        Check(GetItemCode(), "itemcode,itemdesc,itemgroup,itemtype", "C1,B1,A1")
    End Sub

    <Fact> Sub ItemGroupsAreOneSortedColumn()
        Check(GetItemGroup(), "itemgroup", "bolts,nuts,tools")
    End Sub

    <Fact> Sub ItemTypesAreOneSortedColumn()
        Check(GetItemType(), "itemType", "asset,service,stock")
    End Sub

    <Fact> Sub CtrlItemsHaveEveryColumnSortedByDescription()
        ' Descriptions alpha, mid and zeta belong to codes 2, 3 and 1, so this is the order sorted
        ' by description.
        Check(GetCtrlItems(), "ctrlcode,ctrldesc", "2,3,1")
    End Sub

    <Fact> Sub GetdataRefusesAnUnknownType()
        ' The type check throws before any connection is made, so the connection string "x" is
        ' never opened.
        Dim ex = Assert.Throws(Of NotSupportedException)(Function() getdata("Access", "x", "select 1"))
        Assert.Contains("Access", ex.Message)
    End Sub
End Class
