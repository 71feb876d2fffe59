Imports System.Data.OleDb
Public Class newadmission
    Private Sub newadmission_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The query runs before LoadData fills DataGridView1 from "SSNtable", so the grid shows
        ' every row of SSNtable when the form opens.
        mySelectQuery("SELECT * from SSNtable")
        LoadData(DataGridView1, "SSNtable")
    End Sub


    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Puts the current row's SSNSR value in txtfclass for editing; Button1 later writes it
        ' back.
        txtfclass.Text = DataGridView1.CurrentRow.Cells("SSNSR").Value.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Needs at least one selected row; its first cell is used as the id in the WHERE clause.
        Dim selectedvalue = DataGridView1.SelectedRows(0).Cells(0).Value
        ' Doubling single quotes keeps input such as O'Neil inside one SQL literal, stored as
        ' O'Neil.
        jokenupdate("UPDATE SSNtable SET SSNSR='" & txtfclass.Text.Replace("'", "''") & "' WHERE id =" & selectedvalue)
        ' Reloading shows the updated value in the grid.
        mySelectQuery("SELECT * from SSNtable")
        LoadData(DataGridView1, "SSNtable")
        txtfclass.Text = Nothing

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
