' STAND-IN for the Jet OLE DB provider (the Access database engine and its Excel driver). Mono's
' System.Data.OleDb only throws "OleDb is not implemented", so these classes are compiled into the
' program and take the place of System.Data's. They hold only the members that the program calls
' and run exactly the SQL statements that it sends:
'   SELECT * FROM t | DELETE * FROM t | UPDATE t SET c='text' WHERE c = number
'   INSERT INTO [MS Access;Database=FILE;PWD=...].[t] SELECT * FROM [SHEET$]   (on a workbook)
' A database file (enterprisedb.mdb) is a DataSet saved by WriteXml with its schema; each change is
' written back at once. A workbook (.xls) is read through NPOI, each sheet a table named SHEET$
' whose cells are the text Excel shows. Passwords are not checked.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        ''' <summary>
        ''' OleDbSchemaGuid.Tables is a new random Guid on each run in this stub, unlike
        ''' System.Data, where it is a fixed Guid; the stub's GetOleDbSchemaTable never compares
        ''' against it.
        ''' </summary>
        Public Shared ReadOnly Tables As Guid = Guid.NewGuid()
    End Class

    Public Class OleDbException
        Inherits DbException

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class OleDbConnection
        Inherits DbConnection

        Private connectionText As String = ""
        Private isOpen As Boolean
        Private file As String
        ''' <summary>The database's tables, or the workbook's sheets as SHEET$.</summary>
        Friend Data As DataSet

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return connectionText
            End Get
            Set(ByVal value As String)
                connectionText = value
            End Set
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(isOpen, ConnectionState.Open, ConnectionState.Closed)
            End Get
        End Property

        ''' <summary>
        ''' Reads the file named by Data Source, a \ standing for /. Extended Properties naming Excel
        ''' make it a workbook, whose row 1 names the columns unless HDR=NO.
        ''' </summary>
        Public Overrides Sub Open()
            Dim settings As New DbConnectionStringBuilder() With {.ConnectionString = connectionText}
            If Not settings.ContainsKey("Data Source") Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            file = CStr(settings("Data Source")).Trim().Replace("\"c, "/"c)
            If Not IO.File.Exists(file) Then Throw New OleDbException("Could not find file '" & file & "'.")
            Dim extended As String = If(settings.ContainsKey("Extended Properties"), CStr(settings("Extended Properties")), "")
            If extended.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Data = ReadWorkbook(file, Not Regex.IsMatch(extended, "HDR\s*=\s*NO", RegexOptions.IgnoreCase))
            Else
                Data = New DataSet()
                Data.ReadXml(file, XmlReadMode.ReadSchema)
            End If
            isOpen = True
        End Sub

        Private Shared Function ReadWorkbook(ByVal path As String, ByVal header As Boolean) As DataSet
            Dim book As IWorkbook
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
                book = New HSSFWorkbook(stream)
            End Using
            Dim formatter As New DataFormatter()
            Dim sheets As New DataSet()
            For i As Integer = 0 To book.NumberOfSheets - 1
                Dim sheet As ISheet = book.GetSheetAt(i)
                Dim rows As List(Of String()) = Enumerable.Range(0, sheet.LastRowNum + 1).
                    Select(Function(r) sheet.GetRow(r)).Where(Function(row) row IsNot Nothing).
                    Select(Function(row) Enumerable.Range(0, Math.Max(0, CInt(row.LastCellNum))).Select(Function(c) formatter.FormatCellValue(row.GetCell(c))).ToArray()).
                    Where(Function(cells) cells.Any(Function(text) text <> "")).ToList()
                Dim table As DataTable = sheets.Tables.Add(sheet.SheetName & "$")
                Dim width As Integer = rows.Select(Function(cells) cells.Length).DefaultIfEmpty(0).Max()
                For c As Integer = 0 To width - 1
                    Dim name As String = If(header AndAlso c < rows(0).Length, rows(0)(c), "")
                    table.Columns.Add(If(name = "", "F" & (c + 1), name))
                Next
                For Each cells As String() In rows.Skip(If(header, 1, 0))
                    table.Rows.Add(cells.Select(Function(text) If(text = "", DBNull.Value, CObj(text))).ToArray())
                Next
            Next
            Return sheets
        End Function

        Friend Sub Save()
            Data.WriteXml(file, XmlWriteMode.WriteSchema)
        End Sub

        Friend Function Table(ByVal name As String) As DataTable
            name = name.Trim("["c, "]"c)
            If Not Data.Tables.Contains(name) Then Throw New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & name & "'.")
            Return Data.Tables(name)
        End Function

        ''' <summary>Only OleDbSchemaGuid.Tables is asked for: a TABLE_NAME row for each table.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim tables As New DataTable("Tables")
            tables.Columns.Add("TABLE_NAME")
            For Each t As DataTable In Data.Tables
                tables.Rows.Add(t.TableName)
            Next
            Return tables
        End Function

        Public Overrides Sub Close()
            isOpen = False
        End Sub

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return file
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ''' <summary>
        ''' Transactions throw in this stub, whereas OleDbConnection.BeginTransaction starts one on
        ''' an open Jet connection.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private Const Name As String = "\s*(\[[^\]]+\]|\w+)\s*"
        Private Shared ReadOnly SelectAll As New Regex("^\s*SELECT\s+\*\s+FROM" & Name & "$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly DeleteAll As New Regex("^\s*DELETE\s*\*\s*FROM" & Name & "$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly UpdateOne As New Regex("^\s*UPDATE" & Name & "SET" & Name & "=\s*'((?:[^']|'')*)'\s*WHERE" & Name & "=\s*(-?\d+)\s*$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly InsertSheet As New Regex("^\s*INSERT\s+INTO\s+\[MS Access;([^\]]*)\]\." & Name & "SELECT\s+\*\s+FROM" & Name & "$", RegexOptions.IgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Overrides Property CommandText As String
        Public Shadows Property Connection As OleDbConnection

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Connection
            End Get
            Set(ByVal value As DbConnection)
                Connection = CType(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Dim m As Match = SelectAll.Match(CommandText)
            If Not m.Success Then Throw New OleDbException("Invalid SQL statement: " & CommandText)
            Return Connection.Table(m.Groups(1).Value).Copy().CreateDataReader()
        End Function

        ''' <summary>
        ''' Unlike OleDbCommand, this never checks State. OleDbCommand throws
        ''' InvalidOperationException on a closed connection; here the failure comes only from Data,
        ''' which stays Nothing until Open has run.
        ''' </summary>
        Public Overrides Function ExecuteNonQuery() As Integer
            Dim m As Match = DeleteAll.Match(CommandText)
            If m.Success Then
                Dim emptied As DataTable = Connection.Table(m.Groups(1).Value)
                Dim count As Integer = emptied.Rows.Count
                emptied.Rows.Clear()
                Connection.Save()
                Return count
            End If
            m = UpdateOne.Match(CommandText)
            If m.Success Then
                Dim rows As DataRow() = Connection.Table(m.Groups(1).Value).Select("[" & m.Groups(4).Value.Trim("["c, "]"c) & "] = " & m.Groups(5).Value)
                For Each row As DataRow In rows
                    row(m.Groups(2).Value.Trim("["c, "]"c)) = m.Groups(3).Value.Replace("''", "'")
                Next
                Connection.Save()
                Return rows.Length
            End If
            m = InsertSheet.Match(CommandText)
            If Not m.Success Then Throw New OleDbException("Invalid SQL statement: " & CommandText)
            ' Jet takes the database file relative to the current folder.
            Dim target As New OleDbConnection("Data Source=" & New DbConnectionStringBuilder() With {.ConnectionString = m.Groups(1).Value}("Database").ToString())
            target.Open()
            Dim table As DataTable = target.Table(m.Groups(2).Value)
            Dim source As DataTable = Connection.Table(m.Groups(3).Value)
            For Each column As DataColumn In source.Columns
                If Not table.Columns.Contains(column.ColumnName) Then Throw New OleDbException("The INSERT INTO statement contains the following unknown field name: '" & column.ColumnName & "'.")
            Next
            For Each row As DataRow In source.Rows
                Dim added As DataRow = table.NewRow()
                For Each column As DataColumn In source.Columns
                    added(column.ColumnName) = row(column)
                Next
                table.Rows.Add(added)
            Next
            target.Save()
            Return source.Rows.Count
        End Function

        ''' <summary>
        ''' These auto-properties start at 0. CommandTimeout is 0 instead of OleDbCommand's 30, and
        ''' CommandType is 0, which is not a member of the enum, where OleDbCommand starts at Text.
        ''' None of them is read when a statement runs here.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbTransaction As DbTransaction

        ''' <summary>
        ''' OleDbCommand has an OleDbParameterCollection, but here Parameters throws, so no
        ''' statement can take parameters.
        ''' </summary>
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        ''' <summary>
        ''' OleDbCommand returns the first column of the first row here; the stub throws for every
        ''' statement.
        ''' </summary>
        Public Overrides Function ExecuteScalar() As Object
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Throw New NotSupportedException()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class
End Namespace
