' Stand-in for the Jet/ACE OLE DB provider, which Mono does not have. It reads the workbook that
' "data source=" names (.xls and .xlsx) through ExcelDataReader, the way the provider reads it with
' HDR=NO and IMEX=1: the first row is data, the columns are F1, F2, ... and every column is text.
' It answers just the statements the program sends; any other source or statement throws
' NotSupportedException.
Imports System.Data
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' In System.Data.OleDb this is a class of Guid fields, not an enum; here the one member only
    ''' selects the overload, and GetOleDbSchemaTable never reads it.
    ''' </summary>
    Public Enum OleDbSchemaGuid
        Tables
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly connectionString As String
        Friend Sheets As Dictionary(Of String, DataTable)

        Public Sub New(ByVal connectionString As String)
            Me.connectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sheets Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>Reads every sheet of the workbook.</summary>
        Public Sub Open()
            ' Calling Open on a connection that is already open reads the workbook again. The real
            ' OleDbConnection throws InvalidOperationException in that case.
            Dim m As Match = Regex.Match(connectionString, "data source=([^;]+)", RegexOptions.IgnoreCase)
            Dim file As String = If(m.Success, m.Groups(1).Value.Trim(), "")
            Dim ext As String = Path.GetExtension(file).ToLowerInvariant()
            If ext <> ".xls" AndAlso ext <> ".xlsx" Then
                Throw New NotSupportedException("这里只能读取Excel文件（.xls、.xlsx）：" & file)
            End If
            Sheets = New Dictionary(Of String, DataTable)
            Using stream As FileStream = IO.File.Open(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim table As New DataTable(reader.Name & "$")
                    For i As Integer = 1 To reader.FieldCount
                        table.Columns.Add("F" & i, GetType(String))
                    Next
                    While reader.Read()
                        Dim row As DataRow = table.NewRow()
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(i) = CellText(reader.GetValue(i))
                        Next
                        table.Rows.Add(row)
                    End While
                    Sheets(table.TableName) = table
                Loop While reader.NextResult()
            End Using
        End Sub

        Private Shared Function CellText(ByVal value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is DateTime Then
                Dim d As DateTime = value
                Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"))
            End If
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>One row a sheet, its name ("Sheet1$") in TABLE_NAME.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As OleDbSchemaGuid, ByVal restrictions() As Object) As DataTable
            ' Both arguments are ignored and only TABLE_NAME is filled, unlike the provider's
            ' schema table, which also has TABLE_CATALOG, TABLE_SCHEMA and TABLE_TYPE. When the
            ' connection is closed, Sheets is Nothing, so this fails with NullReferenceException
            ' rather than the provider's InvalidOperationException.
            Dim table As New DataTable("Tables")
            table.Columns.Add("TABLE_NAME", GetType(String))
            For Each name As String In Sheets.Keys
                table.Rows.Add(name)
            Next
            Return table
        End Function

        Public Sub Close()
            Sheets = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>
        ''' Answers SELECT * FROM [sheet$]; select [F], count([F]) as name from [sheet$] GROUP BY F;
        ''' and select * from [sheet$] where F op 'text', with op one of = &lt;&gt; &lt; &gt; &lt;= &gt;=,
        ''' compared as text.
        ''' </summary>
        Friend Function Query(ByVal sql As String) As DataTable
            If Sheets Is Nothing Then Throw New InvalidOperationException("连接没有打开")
            Dim m As Match = Regex.Match(sql, "^\s*select\s+\*\s+from\s+\[([^\]]+)\]\s*$", RegexOptions.IgnoreCase)
            If m.Success Then Return Sheet(m.Groups(1).Value).Copy()
            m = Regex.Match(sql, "^\s*select\s+\[([^\]]+)\]\s*,\s*count\(\[\1\]\)\s+as\s+(\S+)\s+from\s+\[([^\]]+)\]\s+group\s+by\s+\[?\1\]?\s*$", RegexOptions.IgnoreCase)
            If m.Success Then Return Count(Sheet(m.Groups(3).Value), m.Groups(1).Value, m.Groups(2).Value)
            m = Regex.Match(sql, "^\s*select\s+\*\s+from\s+\[([^\]]+)\]\s+where\s+\[?([^\]\s<>=]+)\]?\s*(<>|>=|<=|=|<|>)\s*'((?:[^']|'')*)'\s*$", RegexOptions.IgnoreCase)
            If m.Success Then Return Filter(Sheet(m.Groups(1).Value), m.Groups(2).Value, m.Groups(3).Value, m.Groups(4).Value.Replace("''", "'"))
            Throw New NotSupportedException("不支持的查询语句：" & sql)
        End Function

        Private Function Sheet(ByVal name As String) As DataTable
            If Not Sheets.ContainsKey(name) Then Throw New ArgumentException("找不到工作表 " & name)
            Return Sheets(name)
        End Function

        Private Shared Function Count(ByVal source As DataTable, ByVal col As String, ByVal countName As String) As DataTable
            Dim table As New DataTable(source.TableName)
            table.Columns.Add(col, GetType(String))
            table.Columns.Add(countName, GetType(Integer))
            Dim groups = From r As DataRow In source.Rows
                         Group By v = r(col) Into n = Count(Not IsDBNull(r(col)))
                         Order By If(IsDBNull(v), "", v) Ascending
            For Each g In groups
                table.Rows.Add(g.v, g.n)
            Next
            Return table
        End Function

        Private Shared Function Filter(ByVal source As DataTable, ByVal col As String, ByVal op As String, ByVal text As String) As DataTable
            Dim table As DataTable = source.Clone()
            For Each r As DataRow In source.Rows
                If IsDBNull(r(col)) Then Continue For
                Dim c As Integer = String.Compare(r(col), text, StringComparison.CurrentCultureIgnoreCase)
                Dim keep As Boolean = (op = "=" AndAlso c = 0) OrElse (op = "<>" AndAlso c <> 0) OrElse (op = "<" AndAlso c < 0) OrElse
                    (op = ">" AndAlso c > 0) OrElse (op = "<=" AndAlso c <= 0) OrElse (op = ">=" AndAlso c >= 0)
                If keep Then table.ImportRow(r)
            Next
            Return table
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly sql As String
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.sql = sql
            Me.connection = connection
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            ' Unlike the real adapter, Fill does not open a closed connection; Query throws
            ' instead. If a table named srcTable is already in the DataSet, Tables.Add throws,
            ' where the real adapter adds the rows to that table.
            Dim result As DataTable = connection.Query(sql)
            result.TableName = srcTable
            dataSet.Tables.Add(result)
            Return result.Rows.Count
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly sql As String
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.sql = sql
            Me.connection = connection
        End Sub

        ''' <summary>A workbook is only read here, so every statement without a result is refused.</summary>
        Public Function ExecuteNonQuery() As Integer
            Throw New NotSupportedException("不支持的语句：" & sql)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
