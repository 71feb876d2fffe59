''' <summary>
''' Tests the ImportTeacherSD form with the same FormTest harness as the student import, but on
''' TeacherData and with its own button names. Button4 empties TeacherData and reveals Button1.
''' Button1 takes the export, drops its Accepted rows, names its single sheet TeacherData, writes
''' the 13 field names as its header and reveals Button5. Button5 appends the sheet and closes the
''' form.
''' </summary>
Public Class ImportTeacherSDTests
    Inherits FormTest

    ''' <summary>A row of the portal's teacher export: the name in column A, the status in M.</summary>
    Private Shared Function Teacher(ByVal name As String, ByVal status As String) As String()
        ' Column 1 holds the name and column 13 the status, with v2 to v12 between them, matching
        ' the 13 headers the import writes.
        Return Enumerable.Range(1, 13).Select(Function(c) If(c = 1, name, If(c = 13, status, "v" & c))).ToArray()
    End Function

    <Fact>
    Public Sub OpenShowsTeacherData()
        Change(Sub(data) data.Tables("TeacherData").Rows.Add(Teacher("Old", "Accepted")))
        Assert.Equal({"Old"}, Column(Show(Of ImportTeacherSD)(), "EmpName"))
    End Sub

    <Fact>
    Public Sub DeleteEmptiesTeacherData()
        Change(Sub(data) data.Tables("TeacherData").Rows.Add(Teacher("Old", "Accepted")))
        Dim form As ImportTeacherSD = Run(Of ImportTeacherSD)(Nothing, "Button4")
        Assert.Empty(Table("TeacherData").Rows)
        Assert.Empty(Column(form, "EmpName"))
        Assert.True(Find(Of Button)(form, "Button1").Visible)
    End Sub

    <Fact>
    Public Sub ImportOfAOneSheetExportNamesItTeacherData()
        Dim file As String = Export(Teacher("Anil", "Pending"), Teacher("Bela", "Accepted"), Teacher("Chand", "Pending"))
        ' Bela, the only Accepted row, sits between two kept rows, so Anil and Chand must end up
        ' in rows 1 and 2.
        Dim form As ImportTeacherSD = Run(Of ImportTeacherSD)(file, "Button4", "Button1")
        Dim sheet = ReadSheet(file)
        Assert.Equal("TeacherData", sheet.SheetName)
        Assert.Equal({"EmpName", "EmployeeID", "FatherName", "Gender", "DOB", "Post", "PostSubject", "DateOfJoining", "EmpAddress", "AadhaNo", "PANNo", "MobileNo", "BloodGroup"}, sheet.GetRow(0).Cells.Select(Function(c) c.StringCellValue))
        Assert.Equal({"Anil", "Chand"}, Column(sheet, 0))
        Assert.Equal({"Anil", "Chand"}, Column(form, "EmpName"))
        Assert.True(Find(Of Button)(form, "Button5").Visible)
    End Sub

    <Fact>
    Public Sub SaveAppendsToTeacherDataAndCloses()
        ' The three buttons run in one call; Yes is the default answer at Button1's question.
        Dim form As ImportTeacherSD = Run(Of ImportTeacherSD)(Export(Teacher("Anil", "Pending"), Teacher("Bela", "Accepted")), "Button4", "Button1", "Button5")
        Assert.Contains("Data Added Successfully", Messages)
        Assert.Equal({"Anil"}, Table("TeacherData").Rows.Cast(Of DataRow)().Select(Function(r) r("EmpName")))
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelAtTheFileDialogClosesTheFormAndReadsNothing()
        ' With file Nothing, Click presses Cancel in Button1's file dialog.
        Dim form As ImportTeacherSD = Run(Of ImportTeacherSD)(Nothing, "Button4", "Button1")
        Assert.True(form.IsDisposed)
        Assert.DoesNotContain("एक्सेल शीट त्रुटी पूर्ण  है  ", Messages)
    End Sub
End Class
