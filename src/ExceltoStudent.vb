' Replaces the rows of the StudentRecord table in the Access file enterprisedb.mdb with rows from
' an Excel .xls export, in three button steps. Button2_Click empties the table. btnExcel_Click
' opens the chosen workbook through Excel automation, drops the rows marked Accepted in column AD,
' renames the header row to the database column names, and reads the sheet back through OLE DB for
' display. Button3_Click appends the sheet to the table with one INSERT ... SELECT. The handlers
' share fields: da from the first step is reused by the second, and strFileName from the second is
' read by the third, while each step hides its own button and shows only the next.
Imports System.Data.OleDb

Public Class ExceltoStudent
    Dim ds1 As New DataSet
    Dim ds2 As New DataSet
    Dim dt As New DataTable
    Dim da As OleDbDataAdapter
    ''' <summary>
    ''' Toggles Label4 on every tick, so with the 500 ms interval set on load the prompt is shown
    ''' for half a second and hidden for half a second.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Label4.Visible = Not Me.Label4.Visible
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Templates for String.Format, where {0} is the workbook path and {1} is the HDR value YES or
    ''' NO chosen in btnExcel_Click; the .xls template uses Jet and the .xlsx template uses ACE.
    ''' </summary>
    Dim Excel03ConString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"
    Dim Excel07ConString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"
    ''' <summary>
    ''' Puts the form in its first step, where only Button2 is visible and enabled and the status
    ''' labels are blank.
    ''' </summary>
    Private Sub ExceltoStudent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Interval = 500
        Timer1.Start()
        Button2.Enabled = True
        btnExcel.Enabled = False
        Button3.Enabled = False
        Label4.Text = "Click Delete Button "
        Button2.Visible = True
        btnExcel.Visible = False
        Button3.Visible = False
        Label2.Text = ""
        Label3.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""
    End Sub

    ''' <summary>
    ''' A second handler for the same Load event, so both this and ExceltoStudent_Load run when the
    ''' form opens.
    ''' </summary>
    Private Sub InsertAccess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call loaddate()

    End Sub
    ''' <summary>
    ''' Reads the whole StudentRecord table into a fresh DataTable through the public adapter field
    ''' and binds it to the grid, so the form opens showing the current database contents.
    ''' </summary>
    Private Sub loaddate()
        dt = New DataTable
        Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\enterprisedb.mdb;Jet OLEDB:Database Password=YourDbPassword;")
        Dim strselect As String = "Select * from StudentRecord"
        con.Open()
        adapter = New OleDbDataAdapter(strselect, con)
        adapter.Fill(dt)
        con.Close()
        DataGridView1.DataSource = dt
    End Sub

    ''' <summary>
    ''' First step: shows the table, deletes every row from it, and then enables btnExcel; it also
    ''' creates da, which btnExcel_Click later fills from, so that handler relies on this one having
    ''' run.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Label4.Text = "Click For Import Data From Shala Darpan "
        'Creating object of a connection

        Dim myconn As New OleDb.OleDbConnection
        myconn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\enterprisedb.mdb;Jet OLEDB:Database Password=YourDbPassword;"
        myconn.Open()
        'SQL statement to select data from the table

        Dim strsql As String = "SELECT * FROM StudentRecord"

        'Creating object of data adapter

        da = New OleDbDataAdapter(strsql, myconn)
        ' AddWithKey makes Fill also load the primary key into the DataSet schema, not only the
        ' columns.
        da.MissingSchemaAction = MissingSchemaAction.AddWithKey
        'Filling the DataSet with Single or common table data set

        da.Fill(ds2, "StudentRecord")
        'Binding DataGridView with DataSet

        Me.DataGridView1.DataSource = ds2

        Me.DataGridView1.DataMember = "StudentRecord"
        'sql command to run Sql statements like insert, update, delete.

        Dim cmd As New OleDbCommand("Delete *from StudentRecord", myconn)
        ' Fill leaves a connection open if it was open before the call, so the connection is still
        ' open here; it is closed and reopened before the DELETE runs.
        If myconn.State = ConnectionState.Open Then myconn.Close()
        myconn.Open()
        '       ExecuteNonQuery() method is used to execute Sql command

        cmd.ExecuteNonQuery()

        MsgBox("ALL DATA DELETED")

        ' After the delete, ds2 is cleared of its tables and schema and filled again, so it now
        ' holds the empty table.
        dt.Reset()
        ds2.Reset()
        da.Fill(ds2, "StudentRecord")
        myconn.Close()
        ' Moves the form to the second step: Button2 is retired and only btnExcel is shown.
        Button2.Enabled = False
        btnExcel.Enabled = True
        Button3.Enabled = False
        Button2.Visible = False
        btnExcel.Visible = True
        Button3.Visible = False
    End Sub

    Dim conStr As String
    Dim sheetName As String
    ''' <summary>
    ''' Second step, which goes ahead only when the user answers Yes; No or Cancel closes the form.
    ''' The workbook is edited and saved through Excel first, then read through OLE DB, so the OLE
    ''' DB read sees the filtered rows and the renamed headers.
    ''' </summary>
    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Dim result As DialogResult = MessageBox.Show("क्या शाला दर्पण से स्टूडेंट रिपोर्ट एक्सेल फाइल डाउन लोड कर ली है ", "Important Query", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            Dim fd As New OpenFileDialog()
            With fd
                .Filter = "Excel File|*.xls"
            End With
            Me.OpenFileDialog1.FileName = fd.FileName

            If (fd.ShowDialog() = DialogResult.OK) Then

                ' Starts an Excel instance; every path below must Quit it and release the COM
                ' objects, or the process stays running.
                Dim excelApp As New Microsoft.Office.Interop.Excel.ApplicationClass()

                Dim excelWorkbook As Microsoft.Office.Interop.Excel.Workbook = excelApp.Workbooks.Open(fd.FileName)

                MessageBox.Show("कृपया थोडा इन्तजार करें ")

                Dim excelWorksheet As Microsoft.Office.Interop.Excel.Worksheet
                Try
                    excelWorksheet = excelWorkbook.Worksheets(1)
                    excelWorksheet.Name = "Student Record"
                Catch ex As OleDbException
                    MsgBox("ERROR:" & ex.Source & " " & ex.Message)
                    excelWorkbook.Close()
                    excelApp.Quit()
                End Try
                ' Takes the first sheet again whether or not the rename above succeeded, so the
                ' range work below always has a worksheet.
                excelWorksheet = excelWorkbook.Worksheets(1)

                'you can use here any specific range in excel sheet like following
                Dim rngData As Microsoft.Office.Interop.Excel.Range = excelWorksheet.Range("$A$1:$AD$4800")
                ' For A1:AD4800 (4800 rows by 30 columns), Offset(1,0) gives A2:AD4801 and
                ' Resize(4799) trims that to A2:AD4800, so the header row is never among the rows
                ' deleted.
                Dim rngFilteredData As Microsoft.Office.Interop.Excel.Range = rngData.Offset(1, 0).Resize(rngData.Rows.Count - 1)
                ' The filter is set on rngData, whose row 1 is its header. Field 30 is column AD.
                ' Only data rows whose AD value equals "Accepted" stay visible, and those are the
                ' rows deleted next.
                rngData.AutoFilter(30, "=Accepted", Microsoft.Office.Interop.Excel.XlAutoFilterOperator.xlAnd)
                Try
                    ' SpecialCells raises an error when no cell is visible, for example when no
                    ' row says Accepted; the catch then only reports that filtering failed, and
                    ' the import goes on.
                    Dim rngVisible As Microsoft.Office.Interop.Excel.Range = rngFilteredData.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeVisible)
                    rngVisible.EntireRow.Delete()
                Catch ex As Exception
                    MessageBox.Show("शाला दर्पण शीट से रिकॉर्ड फ़िल्टर नहीं हो सका ")
                End Try
                ' formatting columns of caption and assigning database specified names.

                Try
                    ' Finding the sheet by name depends on the rename done above; if that rename
                    ' failed, this throws and the catch below closes the workbook without saving.
                    excelWorksheet = excelWorkbook.Worksheets("Student Record")
                    ' The 30 header cells, A1 to AD1, are overwritten with the StudentRecord field
                    ' names so that the columns read by OLE DB carry the database names.
                    excelWorksheet.Cells(1, 1) = "SchoolClass"
                    excelWorksheet.Cells(1, 2) = "classSection"
                    excelWorksheet.Cells(1, 3) = "SRNO"
                    excelWorksheet.Cells(1, 4) = "DOA"
                    excelWorksheet.Cells(1, 5) = "StudentName"
                    excelWorksheet.Cells(1, 6) = "LateStatus"
                    excelWorksheet.Cells(1, 7) = "FatherName"
                    excelWorksheet.Cells(1, 8) = "MotherName"
                    excelWorksheet.Cells(1, 9) = "Gender"
                    excelWorksheet.Cells(1, 10) = "Dob"
                    excelWorksheet.Cells(1, 11) = "ClassRollNo"
                    excelWorksheet.Cells(1, 12) = "ExamRollNumber"
                    excelWorksheet.Cells(1, 13) = "SchoolTota Working Days"
                    excelWorksheet.Cells(1, 14) = "StudentTotalAttendence"
                    excelWorksheet.Cells(1, 15) = "Category"
                    excelWorksheet.Cells(1, 16) = "Religion"
                    excelWorksheet.Cells(1, 17) = "PreviousYearMarks"
                    excelWorksheet.Cells(1, 18) = "NameOfSchool"
                    excelWorksheet.Cells(1, 19) = "SchoolUDiseCode"
                    excelWorksheet.Cells(1, 20) = "AadharNoofStudent"
                    excelWorksheet.Cells(1, 21) = "BhamashashCard"
                    excelWorksheet.Cells(1, 22) = "MobileNoStudent"
                    excelWorksheet.Cells(1, 23) = "Student Permanent Address"
                    excelWorksheet.Cells(1, 24) = "AnnualParentalIncome"
                    excelWorksheet.Cells(1, 25) = "CWSNStatus"
                    excelWorksheet.Cells(1, 26) = "BPLStatus"
                    excelWorksheet.Cells(1, 27) = "MinorityStatus"
                    excelWorksheet.Cells(1, 28) = "AgeOnPresent"
                    excelWorksheet.Cells(1, 29) = "Co-CurricularActivity"
                    excelWorksheet.Cells(1, 30) = "DistanceFromSchool"
                    excelWorksheet.Name = "Student Record"
                    ' Closing Excel before the OLE DB reads keeps the workbook from being held
                    ' open by two programs at once; the edits are saved to the file it reads.
                    excelWorkbook.Close(True)
                    excelApp.Quit()
                    releaseObject(excelApp)
                    releaseObject(excelWorkbook)
                    releaseObject(excelWorksheet)

                    ' All three buttons are hidden at this point; the second half of the handler
                    ' then shows Button3 once the sheet has been read.
                    Button2.Enabled = False
                    btnExcel.Enabled = False
                    Button3.Enabled = False
                    Button2.Visible = False
                    btnExcel.Visible = False
                    Button3.Visible = False

                Catch ex As Exception
                    excelWorkbook.Close()
                    excelApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(excelApp)
                    excelApp = Nothing
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(excelWorkbook)
                    excelWorkbook = Nothing
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(excelWorksheet)
                    excelWorksheet = Nothing
                End Try
            Else
                ' Cancelling the file dialog closes the form.
                Close()
                Exit Sub
            End If

            Try
                Dim fullFileName As String = fd.FileName
                Dim extension As String = System.IO.Path.GetExtension(fullFileName)
                ' HDR=YES makes the provider treat row 1 (the renamed headers) as column names,
                ' and HDR=NO reads it as data.
                Dim yesno As String = (If(rbHeaderYes.Checked, "YES", "NO"))
                conStr = String.Empty
                'conStr fractions
                Select Case extension

                    Case ".xls"
                        conStr = String.Format(Excel03ConString, fullFileName, yesno)
                        Exit Select

                    Case ".xlsx"
                        conStr = String.Format(Excel07ConString, fullFileName, yesno)
                        Exit Select

                End Select

                Try

                    Using connExcel As New OleDbConnection(conStr)
                        Using cmdExcel As New OleDbCommand()
                            cmdExcel.Connection = connExcel
                            connExcel.Open()
                            Dim dtExcelSchema As DataTable = connExcel.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                            ' The sheet to read is the first table name in the provider's schema
                            ' list; it is kept in a field for the SELECT below and for the fill
                            ' into ds1.
                            sheetName = dtExcelSchema.Rows(0)("TABLE_NAME").ToString()
                            connExcel.Close()
                        End Using
                    End Using
                Catch ex As Exception
                    MessageBox.Show("एक्सेल शीट त्रुटी पूर्ण  है  ")
                    Me.Close()
                End Try

                fd.Dispose()
                Using connExcel As New OleDbConnection(conStr)
                    Using cmdExcel As New OleDbCommand()
                        Using odaExcel As New OleDbDataAdapter()
                            Dim dtExcel As New DataTable()
                            ' The sheet name is wrapped in brackets because it can contain spaces,
                            ' as Student Record does.
                            cmdExcel.CommandText = "SELECT * From [" & sheetName & "]"

                            cmdExcel.Connection = connExcel
                            connExcel.Open()
                            odaExcel.SelectCommand = cmdExcel
                            odaExcel.Fill(dtExcel)
                            connExcel.Close()
                            ' Keeps the workbook path for Button3_Click, which builds its own
                            ' connection to the same file.
                            strFileName = fd.FileName
                            Try
                                DataGridView1.DataSource = dtExcel
                            Catch ex As Exception
                                MessageBox.Show("Excel Sheet Problem ")

                            End Try
                        End Using
                    End Using
                End Using

                ' da still holds the StudentRecord query from Button2_Click, so ds1 gets the
                ' database rows in a table named after the sheet.
                da.Fill(ds1, sheetName)
                Me.DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.Aqua
                DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                Button2.Enabled = False
                btnExcel.Enabled = False
                Button3.Enabled = True
                Button2.Visible = False
                btnExcel.Visible = False
                Button3.Visible = True
                Label4.Text = "Click Save New Data "


            Catch ex As Exception
                ' If the earlier Me.Close() has already disposed the form, the error raised by the
                ' later steps is not shown.
                If Not IsDisposed Then MsgBox("ERROR:" & ex.Source & " " & ex.Message)
            End Try

        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Frees one COM reference held by .NET, then forces a garbage collection in Finally so it runs
    ''' whether or not the release threw.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing

        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Dim strFileName As String = String.Empty
    Public adapter As OleDbDataAdapter
    Public dt1 As DataTable
    ''' <summary>
    ''' Final step: Jet opens the saved workbook and, in one statement, appends every row of the
    ''' Student Record sheet to StudentRecord in the Access file, using Jet's bracketed external
    ''' database syntax for the target.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Label4.Text = "Close and see your Report"

        Try

            ' No HDR setting is given here, so the provider's default header handling applies to
            ' the sheet.
            Dim excelConString As String = "provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strFileName & ";Extended Properties=Excel 8.0;"
            Using oleCon As New OleDbConnection(excelConString), Sqlcmd As OleDbCommand = New OleDbCommand
                Sqlcmd.Connection = oleCon
                ' The $ after Student Record names the whole worksheet of that name, which
                ' btnExcel_Click created by renaming the first sheet.
                Sqlcmd.CommandText = "INSERT INTO [MS Access;Database=" & Application.StartupPath & "\enterprisedb.mdb; PWD=YourDbPassword].[StudentRecord] SELECT * FROM [Student Record$]"
                If (oleCon.State = ConnectionState.Open) Then
                    oleCon.Close()
                End If
                oleCon.Open()
                Sqlcmd.ExecuteNonQuery()
                MessageBox.Show("Data Added Successfully")
                Button3.Enabled = False
            End Using

        Catch ex As OleDbException
            MsgBox("ERROR:" & ex.Source & " " & ex.Message)
        End Try

        ' The grid is rebound to ds1 and the form closes whether or not the insert succeeded; only
        ' OleDbException is caught here.
        Me.DataGridView1.DataSource = ds1

        Me.Close()
    End Sub


End Class
