' Stand-in for Microsoft's ADO (ADODB), a COM library that is not to be had here. It holds only
' the members RCPX calls. A Jet database (.mdb) is handed on to SQLite (Mono.Data.Sqlite): the
' file named by Data Source is an SQLite database. An Excel 8.0 workbook (.xls) is handed on to
' NPOI: a sheet is a table whose first row holds the field names.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Public Enum CursorTypeEnum
    adOpenForwardOnly = 0
    adOpenStatic = 3
End Enum

Public Enum LockTypeEnum
    adLockOptimistic = 3
End Enum

Public Class Connection
    Friend Database As SqliteConnection
    Friend Workbook As HSSFWorkbook
    Friend WorkbookPath As String

    ' 1 open, 0 closed.
    Public Property State As Integer

    Public Sub Open(ByVal ConnectionString As String)
        Dim Path As String = MapPath(Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value)
        If ConnectionString.IndexOf("Excel 8.0", StringComparison.OrdinalIgnoreCase) >= 0 Then
            Using Stream As New FileStream(Path, FileMode.Open, FileAccess.Read)
                Workbook = New HSSFWorkbook(Stream)
            End Using
            WorkbookPath = Path
        Else
            Database = New SqliteConnection("Data Source=" & Path & ";FailIfMissing=True")
            Database.Open()
            ' As with Jet, a file that is not a database does not open.
            Using Check As New SqliteCommand("SELECT COUNT(*) FROM sqlite_master", Database)
                Check.ExecuteScalar()
            End Using
        End If
        State = 1
    End Sub

    ''' <summary>
    ''' Here Execute returns Nothing for every command, where ADO returns a Recordset; for a
    ''' workbook only CREATE TABLE is understood.
    ''' </summary>
    Public Function Execute(ByVal CommandText As String) As Object
        If Workbook IsNot Nothing Then
            ' CREATE TABLE [Name$] (Field Type NULL, ...) makes the sheet with its header row.
            Dim Parts As Match = Regex.Match(CommandText, "CREATE\s+TABLE\s+\[(.+?)\$\]\s*\((.*)\)", RegexOptions.IgnoreCase)
            If Not Parts.Success Then Throw New NotSupportedException(CommandText)
            Dim Sheet As ISheet = Workbook.CreateSheet(Parts.Groups(1).Value)
            Dim Header As IRow = Sheet.CreateRow(0)
            Dim Columns As String() = Parts.Groups(2).Value.Split(","c)
            For Index As Integer = 0 To Columns.Length - 1
                Header.CreateCell(Index).SetCellValue(Columns(Index).Trim().Split(" "c)(0))
            Next
            SaveWorkbook()
            Return Nothing
        End If
        ' Jet's auto-numbered column becomes SQLite's auto-numbered key.
        Using Command As New SqliteCommand(Regex.Replace(CommandText, "\bint\s+IDENTITY\b", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase), Database)
            Command.ExecuteNonQuery()
        End Using
        Return Nothing
    End Function

    Public Sub Close()
        If Database IsNot Nothing Then Database.Close()
        Database = Nothing
        Workbook = Nothing
        State = 0
    End Sub

    Friend Sub SaveWorkbook()
        Using Stream As New FileStream(WorkbookPath, FileMode.Create, FileAccess.Write)
            Workbook.Write(Stream)
        End Using
    End Sub

    ' Windows paths are kept relative to the working directory, with / for \, as Mono maps them.
    Private Shared Function MapPath(ByVal Path As String) As String
        Return Path.Trim().Replace("\"c, "/"c)
    End Function
End Class

Public Class ConnectionClass
    Inherits Connection
End Class

Public Class Recordset
    Public Property ActiveConnection As Connection
    Private ReadOnly Names As New List(Of String)
    Private ReadOnly Rows As New List(Of Object())
    Private ReadOnly RowIds As New List(Of Long)
    Private ReadOnly Changed As New HashSet(Of Integer)
    Private Table As String
    Private Sheet As ISheet
    Private Position As Integer
    Private AddedRow As Boolean

    ' 1 open, 0 closed.
    Public Property State As Integer

    Public ReadOnly Property EOF As Boolean
        Get
            ' As in ADO, a recordset that is not open has no position to read.
            If State <> 1 Then Throw New InvalidOperationException("Recordset nie jest otwarty")
            Return Position >= Rows.Count
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Public ReadOnly Property Fields As Fields
        Get
            Return New Fields(Me)
        End Get
    End Property

    ' Source is a table name or a SELECT; the whole result is read at once (a static cursor).
    Public Sub Open(ByVal Source As String, ByVal Connection As Connection, ByVal CursorType As CursorTypeEnum, ByVal LockType As LockTypeEnum)
        ' CursorType and LockType are ignored here: every recordset is read whole and RecordCount
        ' gives the row count, where ADO gives -1 for a forward-only cursor.
        ActiveConnection = Connection
        If Not Source.Trim().Contains(" ") Then Source = "SELECT * FROM [" & Source.Trim() & "]"
        Table = Regex.Match(Source, "\bFROM\s+\[?([^\]\s]+)\]?", RegexOptions.IgnoreCase).Groups(1).Value
        If Connection.Workbook IsNot Nothing Then
            OpenSheet(Connection.Workbook.GetSheet(Table.TrimEnd("$"c)))
        Else
            Using Command As New SqliteCommand(Regex.Replace(Source, "^\s*SELECT\s+\*", "SELECT rowid, *", RegexOptions.IgnoreCase), Connection.Database)
                Using Reader As SqliteDataReader = Command.ExecuteReader()
                    For Index As Integer = 1 To Reader.FieldCount - 1
                        Names.Add(Reader.GetName(Index))
                    Next
                    While Reader.Read()
                        RowIds.Add(Reader.GetInt64(0))
                        Rows.Add(ReadRow(Reader))
                    End While
                End Using
            End Using
        End If
        Position = 0
        State = 1
    End Sub

    Private Sub OpenSheet(ByVal Found As ISheet)
        If Found Is Nothing Then Throw New ArgumentException("Brak arkusza " & Table)
        Sheet = Found
        For Each Cell As ICell In Sheet.GetRow(0).Cells
            Names.Add(Cell.StringCellValue)
        Next
        For Index As Integer = 1 To Sheet.LastRowNum
            Dim Values(Names.Count - 1) As Object
            For Column As Integer = 0 To Names.Count - 1
                Dim Cell As ICell = If(Sheet.GetRow(Index) Is Nothing, Nothing, Sheet.GetRow(Index).GetCell(Column))
                Values(Column) = If(Cell Is Nothing, CObj(DBNull.Value), Cell.ToString())
            Next
            Rows.Add(Values)
        Next
    End Sub

    Private Function ReadRow(ByVal Reader As SqliteDataReader) As Object()
        Dim Values(Names.Count - 1) As Object
        For Index As Integer = 0 To Names.Count - 1
            Values(Index) = Reader.GetValue(Index + 1)
        Next
        Return Values
    End Function

    Public Sub MoveNext()
        ' Here MoveNext past the last row only raises Position, and leaving an edited row does not
        ' save it; ADO raises an error when EOF is already true and saves pending changes on a
        ' move.
        Position += 1
    End Sub

    Public Sub MoveLast()
        If Rows.Count = 0 Then Throw New InvalidOperationException("Brak rekordów")
        Position = Rows.Count - 1
    End Sub

    Public Sub AddNew()
        Dim Values(Names.Count - 1) As Object
        For Index As Integer = 0 To Names.Count - 1
            Values(Index) = DBNull.Value
        Next
        Rows.Add(Values)
        RowIds.Add(0)
        Position = Rows.Count - 1
        AddedRow = True
        Changed.Clear()
    End Sub

    Public Sub Update()
        If Sheet IsNot Nothing Then
            Dim Target As IRow = Sheet.CreateRow(Position + 1)
            For Index As Integer = 0 To Names.Count - 1
                If Not IsDBNull(Rows(Position)(Index)) AndAlso Rows(Position)(Index) IsNot Nothing Then Target.CreateCell(Index).SetCellValue(CStr(Rows(Position)(Index)))
            Next
            ActiveConnection.SaveWorkbook()
        Else
            Dim Columns As New List(Of Integer)(Changed)
            Using Command As New SqliteCommand(ActiveConnection.Database)
                For Index As Integer = 0 To Columns.Count - 1
                    Command.Parameters.AddWithValue("@p" & Index, If(Rows(Position)(Columns(Index)), DBNull.Value))
                Next
                If AddedRow Then
                    Command.CommandText = If(Columns.Count = 0, "INSERT INTO [" & Table & "] DEFAULT VALUES",
                        "INSERT INTO [" & Table & "] (" & String.Join(",", Columns.ConvertAll(Function(C) "[" & Names(C) & "]")) & ") VALUES (" & String.Join(",", Columns.ConvertAll(Function(C) "@p" & Columns.IndexOf(C))) & ")")
                    Command.CommandText &= "; SELECT last_insert_rowid()"
                    RowIds(Position) = CLng(Command.ExecuteScalar())
                ElseIf Columns.Count > 0 Then
                    Command.CommandText = "UPDATE [" & Table & "] SET " & String.Join(",", Columns.ConvertAll(Function(C) "[" & Names(C) & "]=@p" & Columns.IndexOf(C))) & " WHERE rowid=@id"
                    Command.Parameters.AddWithValue("@id", RowIds(Position))
                    Command.ExecuteNonQuery()
                End If
            End Using
            ' The stored row is read back, so a new row's auto-number can be read.
            Using Command As New SqliteCommand("SELECT rowid, * FROM [" & Table & "] WHERE rowid=@id", ActiveConnection.Database)
                Command.Parameters.AddWithValue("@id", RowIds(Position))
                Using Reader As SqliteDataReader = Command.ExecuteReader()
                    If Reader.Read() Then Rows(Position) = ReadRow(Reader)
                End Using
            End Using
        End If
        AddedRow = False
        Changed.Clear()
    End Sub

    Public Sub Delete()
        Using Command As New SqliteCommand("DELETE FROM [" & Table & "] WHERE rowid=@id", ActiveConnection.Database)
            Command.Parameters.AddWithValue("@id", RowIds(Position))
            Command.ExecuteNonQuery()
        End Using
        ' The row is removed at once, so the next row becomes current; ADO keeps the deleted
        ' record current until a move.
        Rows.RemoveAt(Position)
        RowIds.RemoveAt(Position)
    End Sub

    ''' <summary>
    ''' Only State changes here: rows and the connection stay as they were, where ADO frees the
    ''' recordset's data.
    ''' </summary>
    Public Sub Close()
        State = 0
    End Sub

    Friend Function ColumnIndex(ByVal Index As Object) As Integer
        If TypeOf Index Is String Then
            Dim Found As Integer = Names.FindIndex(Function(N) String.Equals(N, CStr(Index), StringComparison.OrdinalIgnoreCase))
            If Found < 0 Then Throw New ArgumentException("Brak pola " & CStr(Index))
            Return Found
        End If
        Return CInt(Index)
    End Function

    Friend Property Value(ByVal Column As Integer) As Object
        Get
            Return Rows(Position)(Column)
        End Get
        Set(ByVal NewValue As Object)
            Rows(Position)(Column) = NewValue
            Changed.Add(Column)
        End Set
    End Property
End Class

Public Class RecordsetClass
    Inherits Recordset
End Class

Public Class Fields
    Private ReadOnly Owner As Recordset

    Friend Sub New(ByVal Owner As Recordset)
        Me.Owner = Owner
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            Return New Field(Owner, Owner.ColumnIndex(Index))
        End Get
    End Property
End Class

Public Class Field
    Private ReadOnly Owner As Recordset
    Private ReadOnly Column As Integer

    Friend Sub New(ByVal Owner As Recordset, ByVal Column As Integer)
        Me.Owner = Owner
        Me.Column = Column
    End Sub

    Public Property Value As Object
        Get
            Return Owner.Value(Column)
        End Get
        Set(ByVal NewValue As Object)
            Owner.Value(Column) = NewValue
        End Set
    End Property
End Class
