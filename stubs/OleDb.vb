' Stand-in for the Jet database engine behind System.Data.OleDb, a Windows host that is not to be
' had here (Mono's OleDb classes are not implemented). Declared in the framework's namespace, these
' classes take the place of System.Data's for the program's database code. The tables live in the
' file that the connection string's "data source=" names, as a DataSet's XML with its schema. Each
' statement reads that file and each change writes it back. Only the statements that the program
' sends are carried out: SELECT * FROM t [WHERE col='value'], DELETE * FROM t WHERE col='value'
' and INSERT INTO t (cols) VALUES(?,...) with the parameters in their order. As with Jet, a
' connection takes one open reader at a time, and closing the connection closes it.
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Private _State As ConnectionState = ConnectionState.Closed
        Friend ReadOnly DataSource As String
        Friend Reader As OleDbDataReader

        Public Sub New(ByVal ConnectionString As String)
            DataSource = Regex.Match(ConnectionString, "data source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return _State
            End Get
        End Property

        Public Sub Open()
            _State = ConnectionState.Open
        End Sub

        Public Sub Close()
            _State = ConnectionState.Closed
            If Reader IsNot Nothing Then Reader.Close()
        End Sub

        Friend Sub CheckNoOpenReader()
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Throw New InvalidOperationException("There is already an open DataReader associated with this Connection which must be closed first.")
        End Sub

        Friend Function Load() As DataSet
            Dim ds As New DataSet
            ds.ReadXml(DataSource, XmlReadMode.ReadSchema)
            Return ds
        End Function

        ''' <summary>
        ''' The names of the tables, in the column TABLE_NAME.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal Schema As Guid, ByVal Restrictions() As Object) As DataTable
            Dim Result As New DataTable
            Result.Columns.Add("TABLE_NAME")
            For Each t As DataTable In Load().Tables
                Result.Rows.Add(t.TableName)
            Next
            Return Result
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal ParameterName As String, ByVal Value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = ParameterName, .Value = Value}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As DataTableReader

        Friend Sub New(ByVal Table As DataTable)
            Reader = Table.CreateDataReader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read
        End Function

        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                Return Reader(Name)
            End Get
        End Property

        Public Function GetSchemaTable() As DataTable
            Return Reader.GetSchemaTable
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return Reader.IsClosed
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Private ReadOnly Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Private Const Filter As String = "(?<filter>\w+='(?:[^']|'')*')"
        Private Shared ReadOnly SelectSql As New Regex("^SELECT \* FROM (?<table>\w+)(?: WHERE " & Filter & ")?$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly DeleteSql As New Regex("^DELETE \* FROM (?<table>\w+) WHERE " & Filter & "$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly InsertSql As New Regex("^INSERT INTO (?<table>\w+) \((?<cols>[\w,]*)\) VALUES\([?,]*\)$", RegexOptions.IgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(ByVal SQL As String, ByVal Connection As OleDbConnection)
            CommandText = SQL
            Me.Connection = Connection
        End Sub

        ''' <summary>
        ''' The rows of a table that the statement's WHERE part picks: a DataTable filter reads
        ''' col='value' with '' for a quote as SQL does, and compares text without case, as Jet does.
        ''' </summary>
        Private Shared Function Rows(ByVal Table As DataTable, ByVal Sql As Match) As DataRow()
            Return Table.Select(Sql.Groups("filter").Value)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim m As Match = SelectSql.Match(CommandText)
            If Not m.Success Then Throw New NotSupportedException("Not supported: " & CommandText)
            Connection.CheckNoOpenReader()
            Dim Table As DataTable = Connection.Load.Tables(m.Groups("table").Value)
            Dim Result As DataTable = Table.Clone
            For Each r As DataRow In Rows(Table, m)
                Result.ImportRow(r)
            Next
            Connection.Reader = New OleDbDataReader(Result)
            Return Connection.Reader
        End Function

        Public Function ExecuteNonQuery() As Integer
            Connection.CheckNoOpenReader()
            Dim ds As DataSet = Connection.Load
            Dim Count As Integer
            Dim m As Match = DeleteSql.Match(CommandText)
            If m.Success Then
                For Each r As DataRow In Rows(ds.Tables(m.Groups("table").Value), m)
                    r.Delete()
                    Count += 1
                Next
            Else
                m = InsertSql.Match(CommandText)
                If Not m.Success Then Throw New NotSupportedException("Not supported: " & CommandText)
                Dim Table As DataTable = ds.Tables(m.Groups("table").Value)
                Dim Columns() As String = m.Groups("cols").Value.Split(","c)
                If Columns.Length <> Parameters.Count Then Throw New ArgumentException("Parameters do not fit: " & CommandText)
                Dim Row As DataRow = Table.NewRow
                For i As Integer = 0 To Columns.Length - 1
                    Dim v As Object = Parameters(i).Value
                    ' Dates arrive as text, year first, as the program hands them to Jet.
                    If Table.Columns(Columns(i)).DataType Is GetType(Date) AndAlso TypeOf v Is String Then
                        v = Date.ParseExact(CStr(v), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                    End If
                    Row(Columns(i)) = v
                Next
                Table.Rows.Add(Row)
                Count = 1
            End If
            ds.WriteXml(Connection.DataSource, XmlWriteMode.WriteSchema)
            Return Count
        End Function

        Public Sub Dispose()
        End Sub
    End Class
End Namespace
