Imports System.IO
Imports System.Reflection
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms as a user does, under Xvfb. The forms find enterprisedb.mdb beside the
''' program (Application.StartupPath, the test host's folder here), so each test puts a fresh copy
''' of the shipped file there. It works in the spreadsheets' folder, where Windows' file dialog
''' leaves the current folder. That folder keeps one name, as Mono's file dialog opens the folder
''' it last used (~/.mono/mwf_config) and stops at a message when that folder is gone.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Db As String = Path.Combine(Application.StartupPath, "enterprisedb.mdb")
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "SELVORIO.Tests")
    Protected Messages As New List(Of String)

    Protected Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "enterprisedb.mdb"), Db, True)
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        File.Delete(Db)
        Directory.Delete(Folder, True)
    End Sub

    Protected Function Table(ByVal name As String) As DataTable
        Dim data As New DataSet()
        data.ReadXml(Db, XmlReadMode.ReadSchema)
        Return data.Tables(name)
    End Function

    Protected Sub Change(ByVal edit As Action(Of DataSet))
        Dim data As New DataSet()
        data.ReadXml(Db, XmlReadMode.ReadSchema)
        edit(data)
        data.WriteXml(Db, XmlWriteMode.WriteSchema)
    End Sub

    Protected Function Show(Of T As {Form, New})() As T
        Dim f As New T()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Shows the form and clicks the named buttons in turn, with file for a file dialog.</summary>
    Protected Function Run(Of T As {Form, New})(ByVal file As String, ByVal ParamArray buttons As String()) As T
        Dim form As T = Show(Of T)()
        For Each name As String In buttons
            Click(Find(Of Button)(form, name), file)
        Next
        Return form
    End Function

    ''' <summary>A portal export: an .xls whose one sheet, "Sheet1", holds a header row and these rows.</summary>
    Protected Function Export(ByVal ParamArray data As String()()) As String
        Dim rows As String()() = data.Prepend(Enumerable.Range(1, data(0).Length).Select(Function(c) "Portal " & c).ToArray()).ToArray()
        Dim book As New HSSFWorkbook()
        Dim sheet = book.CreateSheet("Sheet1")
        For r As Integer = 0 To rows.Length - 1
            Dim row = sheet.CreateRow(r)
            For c As Integer = 0 To rows(r).Length - 1
                row.CreateCell(c).SetCellValue(rows(r)(c))
            Next
        Next
        Dim name As String = Path.Combine(Folder, "export.xls")
        Using stream As New FileStream(name, FileMode.Create)
            book.Write(stream)
        End Using
        Return name
    End Function

    Protected Shared Function ReadSheet(ByVal file As String) As ISheet
        Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
            Return New HSSFWorkbook(stream).GetSheetAt(0)
        End Using
    End Function

    ''' <summary>The texts of one column of a sheet, row 1 left out.</summary>
    Protected Shared Function Column(ByVal sheet As ISheet, ByVal index As Integer) As String()
        Return Enumerable.Range(1, sheet.LastRowNum).Select(Function(r) sheet.GetRow(r).GetCell(index).StringCellValue).ToArray()
    End Function

    ''' <summary>
    ''' Clicks the button and answers each dialog it opens: a Yes/No/Cancel question with answer,
    ''' a file dialog with file (Cancel when it is Nothing), any other message with OK. Their texts
    ''' go into Messages.
    ''' </summary>
    Protected Sub Click(ByVal button As Button, Optional ByVal file As String = Nothing, Optional ByVal answer As DialogResult = DialogResult.Yes)
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(o) Not answered.Contains(o)).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        answered.Add(f)
                        Messages.Add(CStr(Field(f, "msgbox_text")))
                        f.DialogResult = If(CType(Field(f, "msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.YesNoCancel, answer, DialogResult.OK)
                    ElseIf f.GetType().Name = "DialogForm" Then
                        answered.Add(f)
                        Dim controls As List(Of Control) = AllControls(f)
                        controls.First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = file
                        CType(controls.First(Function(c) TypeOf c Is Button AndAlso c.Text = If(file Is Nothing, "Cancel", "Open")), Button).PerformClick()
                    End If
                Next
            End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
        Application.DoEvents()
    End Sub

    Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) AllControls(c).Prepend(c)).ToList()
    End Function

    Protected Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>The texts of one column of the grid, the row for new data left out.</summary>
    Protected Shared Function Column(ByVal form As Form, ByVal name As String) As String()
        Return Find(Of DataGridView)(form, "DataGridView1").Rows.Cast(Of DataGridViewRow)().
            Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(name).Value.ToString()).ToArray()
    End Function
End Class
