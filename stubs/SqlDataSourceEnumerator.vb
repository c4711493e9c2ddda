' Stand-in for the SQL Server Browser's discovery (System.Data.Sql.SqlDataSourceEnumerator), which
' Mono does not implement: it lists the stand-in's instances on this machine.
Public Class SqlDataSourceEnumerator
    Public Shared ReadOnly Property Instance As New SqlDataSourceEnumerator

    Public Function GetDataSources() As DataTable
        Dim t As New DataTable("SqlDataSources")
        For Each c In {"ServerName", "InstanceName", "IsClustered", "Version"}
            t.Columns.Add(c, GetType(String))
        Next
        For Each i In SqlServerInstance.All()
            t.Rows.Add(Environment.MachineName, If(i.Name = "MSSQLSERVER", "", i.Name), "No", i.Version)
        Next
        Return t
    End Function
End Class
