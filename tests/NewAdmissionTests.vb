Imports System.Reflection

Public Class NewAdmissionTests
    Inherits FormTest

    ''' <summary>
    ''' Runs before each test, since each test gets a new instance. It sets the first SSNtable row
    ''' to a known scholar number.
    ''' </summary>
    Public Sub New()
        Change(Sub(data) data.Tables("SSNtable").Rows(0)("SSNSR") = "4512")
    End Sub

    <Fact>
    Public Sub OpenShowsTheLastScholarNumber()
        Assert.Equal({"4512"}, Column(Show(Of newadmission)(), "SSNSR"))
    End Sub

    <Fact>
    Public Sub ClickingARowPutsItsNumberInTheBox()
        Dim form As newadmission = Show(Of newadmission)()
        Dim grid As DataGridView = Find(Of DataGridView)(form, "DataGridView1")
        Dim cell As Drawing.Rectangle = grid.GetCellDisplayRectangle(1, 0, False)
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            ' The grid's protected mouse handlers are invoked directly at a point inside cell
            ' (column 1, row 0), which stands in for a real click.
            grid.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0)})
        Next
        Assert.Equal("4512", Find(Of TextBox)(form, "txtfclass").Text)
    End Sub

    <Fact>
    Public Sub UpdateStoresTheTypedNumberAsTyped()
        Dim form As newadmission = Show(Of newadmission)()
        ' The apostrophe must reach the table unchanged. With the stub's UPDATE pattern, that
        ' means the statement carries it doubled inside the quotes.
        Find(Of TextBox)(form, "txtfclass").Text = "46'01"
        Click(Find(Of Button)(form, "Button1"))
        Assert.Equal("46'01", Table("SSNtable").Rows(0)("SSNSR"))
        Assert.Equal({"46'01"}, Column(form, "SSNSR"))
        Assert.Equal("", Find(Of TextBox)(form, "txtfclass").Text)
    End Sub

    <Fact>
    Public Sub CancelClosesTheForm()
        ' Button4 closes the form without touching SSNtable.
        Assert.True(Run(Of newadmission)(Nothing, "Button4").IsDisposed)
    End Sub
End Class
