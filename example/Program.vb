Module Program
    ' Usage: dotnet run --project example -- MySQL "<connection string>"
    Sub Main(args As String())
        dsnCompType = args(0)
        dsnCompStr = args(1)
        For Each dt In {GetItemCode(), GetItemGroup(), GetItemType(), GetCtrlItems()}
            For Each r As DataRow In dt.Rows
                Console.WriteLine(String.Join(" | ", r.ItemArray))
            Next
        Next
    End Sub
End Module
