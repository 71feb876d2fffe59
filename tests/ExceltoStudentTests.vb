''' <summary>
''' Drives the ExceltoStudent form as a user would and checks the grid, StudentRecord and the
''' rewritten .xls. Each test starts from a fresh enterprisedb.mdb and either seeds StudentRecord
''' with Change or builds a portal export with Export. The flow is fixed: Button2 empties
''' StudentRecord and reveals btnExcel. btnExcel, answered Yes and given a file, drops the Accepted
''' rows, renames the sheet, rewrites its header row, previews the sheet and reveals Button3.
''' Button3 then appends the sheet to StudentRecord and closes the form.
''' </summary>
Public Class ExceltoStudentTests
    Inherits FormTest

    ''' <summary>
    ''' This header row must replace the export's own, in this column order. The stub's INSERT
    ''' matches sheet columns to StudentRecord fields by these exact names, odd spellings included.
    ''' </summary>
    Private Shared ReadOnly Headers As String() = {"SchoolClass", "classSection", "SRNO", "DOA", "StudentName", "LateStatus", "FatherName", "MotherName", "Gender", "Dob", "ClassRollNo", "ExamRollNumber", "SchoolTota Working Days", "StudentTotalAttendence", "Category", "Religion", "PreviousYearMarks", "NameOfSchool", "SchoolUDiseCode", "AadharNoofStudent", "BhamashashCard", "MobileNoStudent", "Student Permanent Address", "AnnualParentalIncome", "CWSNStatus", "BPLStatus", "MinorityStatus", "AgeOnPresent", "Co-CurricularActivity", "DistanceFromSchool"}

    ''' <summary>A row of the portal's student report: the name in column E, the status in AD.</summary>
    Private Shared Function Student(ByVal name As String, ByVal status As String, Optional ByVal width As Integer = 30) As String()
        ' Filler cells read v1, v2 and so on by 1-based column, so index 11 holds v12. That is the
        ' value expected under ExamRollNumber, the twelfth header.
        Dim cells As String() = Enumerable.Range(1, width).Select(Function(c) "v" & c).ToArray()
        cells(4) = name
        ' Index 29 needs width of at least 30; a smaller width throws here.
        cells(29) = status
        Return cells
    End Function

    ''' <summary>Opens the form, then runs Delete and Import (Yes, the file).</summary>
    Private Function Imported(ByVal file As String) As ExceltoStudent
        Return Run(Of ExceltoStudent)(file, "Button2", "btnExcel")
    End Function

    <Fact>
    Public Sub OpenShowsStudentRecordAndOnlyDelete()
        Change(Sub(data) data.Tables("StudentRecord").Rows.Add(Student("Old", "Accepted")))
        Dim form As ExceltoStudent = Show(Of ExceltoStudent)()
        Assert.Equal({"Old"}, Column(form, "StudentName"))
        Assert.True(Find(Of Button)(form, "Button2").Visible)
        Assert.False(Find(Of Button)(form, "btnExcel").Visible)
        Assert.False(Find(Of Button)(form, "Button3").Visible)
    End Sub

    <Fact>
    Public Sub DeleteEmptiesStudentRecord()
        Change(Sub(data) data.Tables("StudentRecord").Rows.Add(Student("Old", "Accepted")))
        ' Nothing as the file is fine here, because Button2 opens no file dialog and its message
        ' is answered OK.
        Dim form As ExceltoStudent = Run(Of ExceltoStudent)(Nothing, "Button2")
        Assert.Equal({"ALL DATA DELETED"}, Messages)
        Assert.Empty(Table("StudentRecord").Rows)
        Assert.Empty(Column(form, "StudentName"))
        Assert.True(Find(Of Button)(form, "btnExcel").Visible)
    End Sub

    <Fact>
    Public Sub ImportDropsAcceptedRowsAndPreviewsTheRest()
        ' The two Accepted rows are not adjacent, so the check that Asha and Chetan fill rows 1
        ' and 2 also proves the rows left behind moved up with no gap.
        Dim file As String = Export(Student("Asha", "Pending"), Student("Bina", "Accepted"), Student("Chetan", "Rejected"), Student("Dev", "Accepted"))
        Dim form As ExceltoStudent = Imported(file)
        Dim sheet = ReadSheet(file)
        Assert.Equal("Student Record", sheet.SheetName)
        Assert.Equal(Headers, sheet.GetRow(0).Cells.Select(Function(c) c.StringCellValue))
        Assert.Equal({"Asha", "Chetan"}, Column(sheet, 4))
        Assert.Equal({"Asha", "Chetan"}, Column(form, "StudentName"))
        Assert.True(Find(Of Button)(form, "Button3").Visible)
    End Sub

    <Fact>
    Public Sub SaveAppendsTheSheetAndCloses()
        Dim form As ExceltoStudent = Imported(Export(Student("Asha", "Pending"), Student("Bina", "Accepted")))
        Click(Find(Of Button)(form, "Button3"))
        Assert.Contains("Data Added Successfully", Messages)
        Dim saved As DataTable = Table("StudentRecord")
        Assert.Equal({"Asha"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) r("StudentName")))
        Assert.Equal("v12", saved.Rows(0)("ExamRollNumber"))
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub NoAtTheQuestionClosesWithoutImporting()
        Dim file As String = Export(Student("Asha", "Accepted"))
        Dim form As ExceltoStudent = Run(Of ExceltoStudent)(Nothing, "Button2")
        ' No answers the Yes/No/Cancel question. The export still carrying its sheet name Sheet1
        ' shows the workbook was not rewritten.
        Click(Find(Of Button)(form, "btnExcel"), file, DialogResult.No)
        Assert.True(form.IsDisposed)
        Assert.Equal("Sheet1", ReadSheet(file).SheetName)
    End Sub

    <Fact>
    Public Sub CancelAtTheFileDialogClosesTheFormAndReadsNothing()
        ' With file Nothing, Click presses Cancel in the file dialog that btnExcel opens.
        Dim form As ExceltoStudent = Run(Of ExceltoStudent)(Nothing, "Button2", "btnExcel")
        Assert.True(form.IsDisposed)
        Assert.DoesNotContain("एक्सेल शीट त्रुटी पूर्ण  है  ", Messages)
    End Sub

    <Fact>
    Public Sub SheetWithoutAcceptedRowsIsPreviewedWhole()
        ' With no Accepted row, the filter leaves no visible data row, so SpecialCells in the
        ' Excel stub throws. The test expects the Hindi message and every row still previewed.
        Dim form As ExceltoStudent = Imported(Export(Student("Asha", "Pending"), Student("Bina", "Rejected")))
        Assert.Contains("शाला दर्पण शीट से रिकॉर्ड फ़िल्टर नहीं हो सका ", Messages)
        Assert.Equal({"Asha", "Bina"}, Column(form, "StudentName"))
    End Sub

    <Fact>
    Public Sub SaveOfAColumnStudentRecordLacksAddsNothing()
        ' The 31st column gives the sheet a field StudentRecord lacks, so the INSERT fails on an
        ' unknown field name. The test then expects an ERROR: message and an empty table.
        Dim form As ExceltoStudent = Imported(Export(Student("Asha", "Pending", 31)))
        Click(Find(Of Button)(form, "Button3"))
        Assert.StartsWith("ERROR:", Messages.Last())
        Assert.Empty(Table("StudentRecord").Rows)
    End Sub
End Class
