' Replaces the teacher records in an Access database with rows from a downloaded Excel workbook,
' guided by three buttons that are shown one at a time. Button4 deletes every TeacherData row and
' reveals Button1. Button1 lets the user pick an .xls file and uses Excel automation to rename its
' first sheet, drop rows whose column M reads Accepted, and rewrite thirteen header cells; it then
' reads the saved sheet over OLE DB into the grid and reveals Button5. Button5 copies the
' TeacherData$ sheet into the database with one Jet INSERT…SELECT, then closes the form. Handlers
' share state through fields: the delete step builds da, which the import step reuses, and the
' import sets strFileName, which the insert uses.
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb


Public Class ImportTeacherSD

    ''' <summary>
    ''' ds1 receives the Access TeacherData rows at the end of the import and is bound to the grid
    ''' just before the form closes; ds2 backs the grid during the delete step.
    ''' </summary>
    Dim ds1 As New DataSet
    Dim ds2 As New DataSet
    Dim dt As New DataTable
    ''' <summary>
    ''' Created only in Button4_Click_1 and refilled later in Button1_Click, so the delete step must
    ''' run first; the button sequence enforces this.
    ''' </summary>
    Dim da As OleDbDataAdapter
    ''' <summary>
    ''' {0} takes the workbook path and {1} takes YES or NO for HDR, which says whether the first
    ''' sheet row holds column names.
    ''' </summary>
    Dim Excel03ConString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"
    Dim Excel07ConString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"

    Private conStr As String
    ''' <summary>
    ''' Holds the first TABLE_NAME that the OLE DB schema query reports for the chosen workbook; it
    ''' names both the query source and the ds1 table.
    ''' </summary>
    Private sheetName As String
    Private strFileName As String = String.Empty
    Public adapter As OleDb.OleDbDataAdapter
    Public dt1 As DataTable

    ''' <summary>
    ''' At the 500 ms interval set on load, Label8 is shown for half a second and hidden for half a
    ''' second, which draws the eye to the current instruction.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label8.Visible = Not Label8.Visible
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts the flow with only the delete button usable and visible, so the steps run in the
    ''' order delete, import, save.
    ''' </summary>
    Private Sub ImportTeacherSD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Interval = 500
        Timer1.Start()
        Button4.Enabled = True
        Button1.Enabled = False
        Button5.Enabled = False
        Label8.Text = "Click Delete Button "
        Button4.Visible = True
        Button1.Visible = False
        Button5.Visible = False
        Label2.Text = ""
        Label3.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""


    End Sub

    ''' <summary>
    ''' Also handles Load, so the grid shows the current TeacherData rows as soon as the form opens.
    ''' </summary>
    Private Sub InsertAccess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- My code
        Call loaddate()
    End Sub
    Private Sub loaddate()
        '-- My procedure to populate datagridview

        dt = New DataTable()
        ' The connection is opened only around Fill and closed right after; the filled DataTable
        ' stays bound to the grid.
        Dim c As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\enterprisedb.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")


        Dim strsel As String = "Select * from TeacherData"
        c.Open()
        adapter = New OleDbDataAdapter(strsel, c)
        adapter.Fill(dt)
        c.Close()
        Me.DataGridView1.DataSource = dt
    End Sub

    ''' <summary>
    ''' Binds the existing rows to the grid, deletes them all, and refills ds2 so the grid shows the
    ''' now-empty table; da keeps its SELECT command for reuse at import time.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Label8.Text = "Click For Import Data From Shala Darpan "
        Dim command As OleDbCommand
        Dim c As New OleDbConnection
        c.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\enterprisedb.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        c.Open()
        Dim strsel As String = "SELECT * FROM TeacherData"

        da = New OleDbDataAdapter(strsel, c)
        ' AddWithKey brings the primary key into the schema along with the columns.
        da.MissingSchemaAction = MissingSchemaAction.AddWithKey
        da.Fill(ds2, "TeacherData")
        DataGridView1.DataSource = ds2
        DataGridView1.DataMember = "TeacherData"

        ' Jet accepts the asterisk form of DELETE; with no WHERE clause every row of TeacherData
        ' is removed.
        command = New OleDbCommand("Delete *from TeacherData", c)
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        c.Open()

        command.ExecuteNonQuery()
        MsgBox("ALL DATA DELETED")
        ' Reset drops both data and schema, so the refill rebuilds the table from the database
        ' rather than keeping the deleted rows in memory.
        dt.Reset()
        ds2.Reset()
        da.Fill(ds2, "TeacherData")
        c.Close()
        Button4.Enabled = False
        Button1.Enabled = True
        Button5.Enabled = False
        Button4.Visible = False
        Button1.Visible = True
        Button5.Visible = False

    End Sub

    ''' <summary>
    ''' Runs in two phases on the same file: it first edits and saves the workbook through Excel
    ''' automation, then reopens it over OLE DB to preview it. Answering anything but Yes to the
    ''' opening question closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Dim result As DialogResult = MessageBox.Show("क्या शाला दर्पण से स्टूडेंट रिपोर्ट एक्सेल फाइल डाउन लोड कर ली है ", "Important Query", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If result = Windows.Forms.DialogResult.Yes Then
            Dim fd As New OpenFileDialog With { _
                   .Filter = "Excel File|*.xls" _
               }
            Me.OpenFileDialog1.FileName = fd.FileName
            If fd.ShowDialog() = DialogResult.OK Then
                Dim xlApp As New Microsoft.Office.Interop.Excel.Application
                Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
                xlWorkBook = xlApp.Workbooks.Open(fd.FileName)

                MessageBox.Show("कृपया थोडा इन्तजार करें ")
                Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
                Try
                    xlWorkSheet = xlWorkBook.Worksheets(1)
                    ' The sheet gets the name TeacherData so that the Button5 query can address it
                    ' as [TeacherData$].
                    xlWorkSheet.Name = "TeacherData"

                Catch ex As OleDbException
                    MsgBox("ERROR:" & ex.Source & " " & ex.Message)
                    xlWorkBook.Close()
                    xlApp.Quit()
                End Try

                xlWorkSheet = xlWorkBook.Worksheets(1)
                ' Only columns A to AD and rows 1 to 4800 take part in the filter and delete; data
                ' outside this block is left as is.
                Dim AllColumnsRange As Excel.Range = xlWorkSheet.Range("$A$1:$AD$4800")

                With AllColumnsRange
                    ' Offset(1) and Resize(Rows - 1) turn A1:AD4800 into A2:AD4800, which is 4799
                    ' rows of 30 columns, so row 1 is never deleted. Rows below 4800 are never
                    ' filtered.
                    Dim DataRowsRange As Excel.Range = AllColumnsRange.Offset(1).Resize(.Rows.Count - 1)

                    ' Limit the data rows to just those with  = "Accepted"; row 1 is the filter's header
                    .AutoFilter(Field:=13, Criteria1:="=Accepted", Operator:=Excel.XlAutoFilterOperator.xlAnd)

                    Try
                        ' Only the visible rows are removed, which are the rows that matched
                        ' Accepted. If none match, SpecialCells raises an error, the catch shows a
                        ' message, and all rows are kept.
                        Dim VisibleRowRange As Excel.Range = DataRowsRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                        VisibleRowRange.EntireRow.Delete()
                    Catch ex As Exception
                        MessageBox.Show("शाला दर्पण शीट से रिकॉर्ड फ़िल्टर नहीं हो सका ")

                    End Try

                End With

                Try
                    ' Sheet 1 was renamed TeacherData above, so this finds it.
                    xlWorkSheet = xlWorkBook.Worksheets("TeacherData")
                    ' Only columns 1 to 13 of the header row are renamed; any columns after M keep
                    ' the headers the file came with.
                    xlWorkSheet.Cells(1, 1) = "EmpName"
                    xlWorkSheet.Cells(1, 2) = "EmployeeID"
                    xlWorkSheet.Cells(1, 3) = "FatherName"
                    xlWorkSheet.Cells(1, 4) = "Gender"
                    xlWorkSheet.Cells(1, 5) = "DOB"
                    xlWorkSheet.Cells(1, 6) = "Post"
                    xlWorkSheet.Cells(1, 7) = "PostSubject"
                    xlWorkSheet.Cells(1, 8) = "DateOfJoining"
                    xlWorkSheet.Cells(1, 9) = "EmpAddress"
                    xlWorkSheet.Cells(1, 10) = "AadhaNo"
                    xlWorkSheet.Cells(1, 11) = "PANNo"
                    xlWorkSheet.Cells(1, 12) = "MobileNo"
                    xlWorkSheet.Cells(1, 13) = "BloodGroup"
                    xlWorkSheet.Name = "TeacherData"
                    ' Passing True saves the edits over the chosen file, so the OLE DB read below
                    ' and the Button5 insert both see the filtered sheet.
                    xlWorkBook.Close(True)
                    xlApp.Quit()
                    releaseObject(xlApp)
                    releaseObject(xlWorkBook)
                    releaseObject(xlWorkSheet)
                    Button4.Enabled = False
                    Button1.Enabled = False
                    Button5.Enabled = False
                    Button4.Visible = False
                    Button1.Visible = False
                    Button5.Visible = False

                Catch ex As Exception
                    xlWorkBook.Close()
                    xlApp.Quit()

                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlWorkBook)
                    xlWorkBook = Nothing
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlWorkSheet)
                    xlWorkSheet = Nothing
                End Try

            Else
                ' Cancelling the file dialog closes the form without importing.
                Me.Close()
                Exit Sub
            End If
            Try
                Dim filePath As String = fd.FileName
                Dim extension As String = Path.GetExtension(filePath)
                ' With YES, row 1, which now holds the rewritten headers, supplies the DataTable
                ' column names.
                Dim header As String = If(rbHeaderYes.Checked, "YES", "NO")
                conStr = String.Empty
                ' Any other extension leaves conStr empty, so opening the connection fails and the
                ' catch below closes the form.
                Select Case extension

                    Case ".xls"
                        'Excel 97-03.
                        conStr = String.Format(Excel03ConString, filePath, header)
                        Exit Select

                    Case ".xlsx"

                        'Excel 07.
                        conStr = String.Format(Excel07ConString, filePath, header)
                        Exit Select
                End Select
                Try
                    'Step 1: Connection with Excel Workbook 

                    'Step 2: Create OleDB Connection object
                    Using connExcel As OleDbConnection = New OleDbConnection(conStr)

                        'Getting all sheet Names from Excel File 
                        Using cmdExcel As OleDbCommand = New OleDbCommand()
                            cmdExcel.Connection = connExcel
                            connExcel.Open()

                            'Step 4: Getting the Sheetname from Excel file
                            Dim dtExcelSchema As DataTable = connExcel.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                            ' A workbook whose schema lists no tables makes Rows(0) throw, which
                            ' lands in the catch below.
                            sheetName = dtExcelSchema.Rows(0)("TABLE_NAME").ToString()

                            'Step 5: Closed the Connection of the Excel File 
                            connExcel.Close()
                        End Using
                    End Using
                Catch ex As Exception
                    MessageBox.Show("एक्सेल शीट त्रुटी पूर्ण  है  ")
                    ' Execution continues after Close; a later failure is caught by the outer
                    ' handler.
                    Me.Close()
                End Try
                fd.Dispose()

                Using excelConnection As OleDbConnection = New OleDbConnection(conStr)

                    'Step 1: Connection of the Excel File
                    ' OleDbCommand provides:- ::>for ADO.NET to execute commands at the data source to retrieve / modify data
                    ' Here, it retieves data from OLE DB data source  
                    Using excelCommand As OleDbCommand = New OleDbCommand()

                        'Presenting the OLE DB data retrieved using the OleDbDataAdapter, which populates a DataSet object, to the Application.
                        ' Populating the DataSet using OleDbDataAdapter
                        Using oda As OleDbDataAdapter = New OleDbDataAdapter()

                            'Step 2: Create the DataTable object to store the data of each sheet in Excel File
                            Dim dtExcelData As DataTable = New DataTable()

                            'Step 3:Read the Data from each sheet of Excel File
                            excelCommand.CommandText = "SELECT * From [" & sheetName & "]"
                            excelCommand.Connection = excelConnection

                            'Step 4: OpenConnection with Excel File
                            excelConnection.Open()

                            oda.SelectCommand = excelCommand
                            oda.Fill(dtExcelData)

                            'Step 6: Close Connection of the Excel File 
                            excelConnection.Close()

                            ''operation for nderstanding which excel file is imporetd
                            strFileName = fd.FileName()
                            'Step 7: Assign the Column name and Populate the datagrid by assigning the datasource.
                            Try

                                DataGridView1.DataSource = dtExcelData
                            Catch ex As Exception
                                MessageBox.Show("Excel Sheet Problem ")
                            End Try

                        End Using
                    End Using
                End Using
                ' Re-runs the Access SELECT from the delete step and adds the result to ds1 as a
                ' table named after the sheet.
                da.Fill(ds1, sheetName)
                DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.Aqua
                DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                Button4.Enabled = False
                Button1.Enabled = False
                Button5.Enabled = True
                Button4.Visible = False
                Button1.Visible = False
                Button5.Visible = True
                Label8.Text = "Click Save New Data "


            Catch ex As Exception
                ' The IsDisposed check keeps an error box from appearing once an earlier Close has
                ' already disposed the form.
                If Not IsDisposed Then MsgBox("ERROR:" & ex.Source & " " & ex.Message)
            End Try

        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Releases the COM reference and forces a collection so the Excel process can exit. Setting
    ''' obj to Nothing affects only the local copy, because the parameter is ByVal.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        'code to release the COM object

        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Label8.Text = "Close and see your Report"


        Try
            ' You might need same .mdb file , there could be openeing problem due to connectivity which version of ms access you are using
            ' please visit following site for more details.
            ' http://www.connectionstrings.com/access-2007/
            Dim MYCon As String = "provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strFileName & ";Extended Properties=Excel 8.0;"


            Using MyCnn As OleDbConnection = New OleDbConnection(MYCon)
                Using MYCOmmand As OleDbCommand = New OleDbCommand()
                    MYCOmmand.Connection = MyCnn
                    'striclusing following way
                    MYCOmmand.CommandText = "INSERT INTO [MS Access;Database=" & Application.StartupPath & "\enterprisedb.mdb; PWD=YOUR_DB_PASSWORD].[TeacherData] SELECT * FROM [TeacherData$]"
                    If MyCnn.State = ConnectionState.Open Then
                        MyCnn.Close()

                    End If
                    MyCnn.Open()
                    ' MY command execution start
                    MYCOmmand.ExecuteNonQuery()
                    MessageBox.Show("Data Added Successfully")
                    Button5.Enabled = False

                End Using
            End Using
        Catch EP As OleDbException
            ' Only OLE DB errors are caught here; any other exception leaves the handler before
            ' the grid is rebound and the form closed.
            MsgBox("ERROR:" & EP.Source & " " & EP.Message)
        End Try

        ' Shows the ds1 data loaded during the import step just before the form closes.
        Me.DataGridView1.DataSource = ds1

        ' for more details please visit
        'http://www.c-sharpcorner.com/blogs/import-excel-file-data-to-access-database.

        Me.Close()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

    End Sub
End Class
