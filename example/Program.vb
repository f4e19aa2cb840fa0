' Adds the login given on the command line (user name, then password: none stores NULL) and prints every login.
' Start the SQL Server stand-in first (README.md).
Module Program
    Sub Main(args As String())
        Dim adapter As New LOGINTableAdapter()
        adapter.Insert(args(0), If(args.Length > 1, args(1), Nothing), args(0))
        For Each row As DataRow In adapter.GetData().Rows
            Console.WriteLine("{0}: {1}", row("Username"), If(row.IsNull("Password"), "NULL", row("Password")))
        Next
    End Sub
End Module
