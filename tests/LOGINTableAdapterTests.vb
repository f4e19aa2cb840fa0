' Starts the SQL Server stand-in once, on localhost:1433 (the default connection string) and a new database.
Public Class StandIn
    Public Sub New()
        SqlServer.Server.Start(1433, IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".db"))
    End Sub
End Class

Public Class LOGINTableAdapterTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly adapter As New LOGINTableAdapter()

    ' Each test starts from an empty LOGIN table.
    Public Sub New(standIn As StandIn)
        ' The rows come from a table that GetData fetched, and each one is deleted on the server
        ' by its user name.
        For Each row As DataRow In adapter.GetData().Rows
            adapter.Delete(CStr(row("Username")))
        Next
    End Sub

    Private Shared Function Logins(table As DataTable) As String
        ' Select() with no filter skips rows marked deleted, and sorting by user name makes the
        ' result independent of row order; for example, ann with pw and bob with no password give
        ' ann=pw,bob=NULL.
        Return String.Join(",", From row In table.Select() Order By row("Username") Select row("Username") & "=" & If(row.IsNull("Password"), "NULL", row("Password")))
    End Function

    ' Two stored logins; in the caller's table, one added, one changed (ann) and one deleted (bob).
    Private Sub Edit(table As SBADataSet.LOGINDataTable)
        adapter.Insert("ann", "pw", "ann")
        adapter.Insert("bob", "pw", "bob")
        adapter.Fill(table)
        ' Values go in column order, user name then password, and all three edits stay pending
        ' until an Update sends them.
        table.Rows.Add("cid", "new")
        table.Select("Username = 'ann'")(0)("Password") = "changed"
        table.Select("Username = 'bob'")(0).Delete()
    End Sub

    <Fact>
    Public Sub GetDataReturnsEveryLoginAndNothingStoresNull()
        Assert.Equal(1, adapter.Insert("ann", "pw", "ann"))
        Assert.Equal(1, adapter.Insert("bob", Nothing, "bob"))
        Assert.Equal("ann=pw,bob=NULL", Logins(adapter.GetData()))
    End Sub

    <Fact>
    Public Sub FillClearsTheTableFirstOnlyWhileClearBeforeFill()
        adapter.Insert("ann", "pw", "ann")
        Dim table As New SBADataSet.LOGINDataTable()
        table.Rows.Add("old", "x")
        ' ClearBeforeFill starts on, so Fill drops the preloaded old row and returns the 1 row it
        ' read.
        Assert.Equal(1, adapter.Fill(table))
        Assert.Equal("ann=pw", Logins(table))
        adapter.ClearBeforeFill = False
        ' With clearing off, ann's row is appended a second time, giving 2 rows.
        Assert.Equal(1, adapter.Fill(table))
        Assert.Equal(2, table.Rows.Count)
    End Sub

    <Fact>
    Public Sub InsertRefusesANullOrDuplicateUserName()
        ' A null user name is refused with ArgumentNullException for parameter p1, and nothing is
        ' stored.
        Assert.Equal("p1", Assert.Throws(Of ArgumentNullException)(Function() adapter.Insert(Nothing, "pw", "ann")).ParamName)
        adapter.Insert("ann", "pw", "ann")
        Dim e = Assert.Throws(Of SqlClient.SqlException)(Function() adapter.Insert("ann", "other", "ann"))
        Assert.Contains("UNIQUE constraint failed", e.Errors(0).Message)
        Assert.Equal("ann=pw", Logins(adapter.GetData()))
    End Sub

    <Fact>
    Public Sub UpdateRenamesAUserAndSetsThePassword()
        adapter.Insert("ann", "pw", "ann")
        Assert.Equal(1, adapter.Update("anne", "new", "ann", "anne"))
        Assert.Equal(0, adapter.Update("x", "y", "nobody", "x"))
        Assert.Equal("anne=new", Logins(adapter.GetData()))
    End Sub

    <Fact>
    Public Sub DeleteRemovesAUser()
        adapter.Insert("ann", "pw", "ann")
        adapter.Insert("bob", "pw", "bob")
        Assert.Equal(1, adapter.Delete("ann"))
        Assert.Equal(0, adapter.Delete("nobody"))
        Assert.Equal("bob=pw", Logins(adapter.GetData()))
    End Sub

    <Fact>
    Public Sub UpdateTableSavesAddedChangedAndDeletedRows()
        Dim table As New SBADataSet.LOGINDataTable()
        Edit(table)
        ' The count of 3 is one insert (cid), one update (ann) and one delete (bob); GetChanges
        ' then returns Nothing because every edit was accepted.
        Assert.Equal(3, adapter.Update(table))
        Assert.Null(table.GetChanges())
        Assert.Equal("ann=changed,cid=new", Logins(table))
        Assert.Equal("ann=changed,cid=new", Logins(adapter.GetData()))
    End Sub

    <Fact>
    Public Sub UpdateDataSetSavesItsLoginTable()
        Dim dataSet As New SBADataSet()
        Edit(CType(dataSet.Tables("LOGIN"), SBADataSet.LOGINDataTable))
        Assert.Equal(3, adapter.Update(dataSet))
        Assert.Equal("ann=changed,cid=new", Logins(adapter.GetData()))
    End Sub

    <Fact>
    Public Sub UpdateTableOfARowDeletedElsewhereThrows()
        adapter.Insert("ann", "pw", "ann")
        Dim table = adapter.GetData()
        adapter.Delete("ann")
        table.Rows(0)("Password") = "changed"
        ' The update finds no row matching ann's original values and affects 0 rows, which the
        ' adapter reports as a concurrency violation.
        Assert.Throws(Of DBConcurrencyException)(Function() adapter.Update(table))
    End Sub
End Class
