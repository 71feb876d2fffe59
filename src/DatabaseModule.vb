Imports System.Data.OleDb

''' <summary>
''' The queries that newadmission runs on enterprisedb.mdb: mySelectQuery fills dt, LoadData shows
''' it in a grid, jokenupdate runs a statement.
''' </summary>
Module DatabaseModule
    Dim con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\enterprisedb.mdb;Jet OLEDB:Database Password=YourDbPassword;")
    Dim dt As DataTable

    Public Sub mySelectQuery(ByVal sql As String)
        dt = New DataTable
        Dim da As New OleDbDataAdapter(sql, con)
        da.Fill(dt)
    End Sub

    Public Sub LoadData(ByVal grid As DataGridView, ByVal tableName As String)
        dt.TableName = tableName
        grid.DataSource = dt
    End Sub

    Public Sub jokenupdate(ByVal sql As String)
        Dim cmd As New OleDbCommand(sql, con)
        con.Open()
        cmd.ExecuteNonQuery()
        con.Close()
    End Sub
End Module
