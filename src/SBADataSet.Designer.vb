'''<summary>
'''Represents the SBA database: its LOGIN table.
'''</summary>
Partial Public Class SBADataSet
    Inherits Global.System.Data.DataSet
    
    Public Sub New()
        MyBase.New
        Me.DataSetName = "SBADataSet"
        Me.Tables.Add(New LOGINDataTable())
    End Sub
    
    '''<summary>
    '''Represents the LOGIN table: user names and passwords.
    '''</summary>
    Partial Public Class LOGINDataTable
        Inherits Global.System.Data.DataTable
        
        Public Sub New()
            MyBase.New("LOGIN")
            Me.Columns.Add("Username", GetType(String))
            Me.Columns.Add("Password", GetType(String))
        End Sub
    End Class
End Class
