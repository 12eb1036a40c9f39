Imports System.Data.OleDb
Imports System.Text

Namespace TB.DataBase
    Module modDataBase
        ''' <summary>
        ''' Ziel: Microsoft Access Zugriff
        ''' </summary>
        ''' <remarks></remarks>
        Public Class clsDatabase
            Implements IDisposable

            Private DbConn As OleDbConnection = Nothing  'Datenbank-Verbindung
            Private DbCmd As OleDbCommand = Nothing  'Datenbank-Befehlszeile
            Private DbReader As OleDbDataReader = Nothing  'Datenbank-Datenleser
            Private diParam As Dictionary(Of String, Object)
            Private OldSql As String = ""

            ' Zählt redundante Aufrufe
#Region "IDisposable Support"
            Private disposedValue As Boolean
#End Region

            ''' <summary>
            ''' Nothing and DBNull both become an empty string, so callers can handle empty fields
            ''' as text.
            ''' </summary>
            Public Function DbVal(ByVal Obj As Object) As String
                If Obj Is Nothing Then
                    Return ""
                ElseIf Obj.Equals(DBNull.Value) Then
                    Return ""
                ElseIf TypeOf Obj Is String Then
                    Return CStr(Obj)
                Else
                    Return Obj.ToString
                End If
            End Function

            Public Function GetHeaders(ByVal SQL As String) As List(Of String)
                Dim out As New List(Of String)
                If StartRead(SQL) Then
                    Dim I As Integer
                    Dim dbSchemaTable As DataTable = DbReader.GetSchemaTable
                    For I = 0 To dbSchemaTable.Rows.Count - 1
                        ' The first column of the schema table holds the column name, one row per
                        ' result column. If StartRead fails, the list is empty.
                        out.Add(CStr(dbSchemaTable.Rows.Item(I).Item(0)))
                    Next
                End If
                Return out
            End Function

            ''' <summary>
            ''' Dieser Code gibt alle Tabellennamen der Datenbank aus
            ''' </summary>
            ''' <param name="SQL"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function GetHeaders_EigentlichTabellen(ByVal SQL As String) As String
                ' Closing first is needed because Open on an open connection throws.
                If DbConn IsNot Nothing AndAlso DbConn.State <> ConnectionState.Closed Then DbConn.Close()
                DbConn.Open()

                ' The restriction "TABLE" in the fourth position limits the list to user tables
                ' and leaves out views and system tables.
                Dim iDBTable As DataTable = DbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                Dim i As Integer

                Dim DBSpalte As DataColumn
                For i = 0 To iDBTable.Columns.Count - 1
                    DBSpalte = iDBTable.Columns.Item(i)
                    Console.WriteLine(DBSpalte.ToString)
                Next

                For i = 0 To iDBTable.Rows.Count - 1
                    Console.WriteLine(iDBTable.Rows.Item(i).Item("TABLE_NAME").ToString)
                Next

                DbConn.Close()

                ' The table names only go to the console, and the return value is always Nothing.
                Return Nothing
            End Function

            Public Sub New(ByVal DatabaseFileName As String)
                DbConn = ConnDb(DatabaseFileName)
                diParam = New Dictionary(Of String, Object)
            End Sub

            ''' <summary>
            ''' Löscht den Datensatz
            ''' </summary>
            ''' <param name="SQL">
            ''' Lösch-Formel
            ''' </param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function Delete(ByVal SQL As String) As Boolean
                ' Closing first is needed because Open on an open connection throws.
                If DbConn IsNot Nothing AndAlso DbConn.State <> ConnectionState.Closed Then DbConn.Close()
                DbConn.Open()
                DbCmd = New OleDbCommand(SQL, DbConn)
                DbCmd.ExecuteNonQuery()
                ' The connection stays open after the delete.
                OldSql = SQL
                Return True
            End Function

            ''' <summary>
            ''' Sucht die Datensätze
            ''' </summary>
            ''' <param name="SQL">Suchfunktion</param>
            ''' <returns>True = Suche war erfolgreich | False = Suche wurde abgebrochen</returns>
            ''' <remarks></remarks>
            Public Function StartRead(ByVal SQL As String) As Boolean
                Dim result As Boolean = False
                Try
                    ' Both branches build a new command. The only difference is that changed SQL
                    ' first closes the connection. The same SQL closes the earlier reader, because
                    ' the connection takes one open reader at a time.
                    If OldSql <> SQL Then
                        If DbConn IsNot Nothing AndAlso DbConn.State <> ConnectionState.Closed Then
                            DbConn.Close()
                        End If
                        DbCmd = New OleDbCommand(SQL, DbConn)
                    Else
                        If DbReader IsNot Nothing Then DbReader.Close()
                        DbCmd = New OleDbCommand(SQL, DbConn)
                    End If
                    ' Opens only when needed, because Open on an already open connection throws.
                    If DbConn.State <> ConnectionState.Open Then DbConn.Open()
                    DbReader = DbCmd.ExecuteReader()
                    OldSql = SQL
                    result = True
                Catch ex As Exception
                    ' No reader is left for MoveNext to read.
                    DbReader = Nothing
                End Try
                Return result
            End Function

            ''' <summary>
            ''' Liefert das nächste Element
            ''' </summary>
            ''' <returns>Sind keine Elemente mehr vorhanden, stehen False heraus</returns>
            ''' <remarks></remarks>
            Public Function MoveNext() As Boolean
                ' Without a reader from a successful StartRead there is nothing to read.
                If DbReader Is Nothing Then Return False
                Return DbReader.Read
            End Function

            ''' <summary>
            ''' Liest  Informationen aus der Datenbank
            ''' </summary>
            ''' <param name="Key">Felddefinition</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function Read(ByVal Key As String) As Object
                Return DbReader(Key)
            End Function

            ''' <summary>
            ''' Fügt einen Parameterwert hinzu
            ''' </summary>
            ''' <param name="Key">Eindeutiger Schlüssel</param>
            ''' <param name="Value">Wert</param>
            ''' <remarks></remarks>
            Public Sub AddValue(ByVal Key As String, ByVal Value As Object)
                ' A repeated key replaces the earlier value, so each column appears only once in
                ' the insert.
                If diParam.ContainsKey(Key) Then
                    diParam(Key) = Value
                Else
                    diParam.Add(Key, Value)
                End If
            End Sub

            ''' <summary>
            ''' Startet das einfügen
            ''' </summary>
            ''' <param name="SQL">SQL-Statement mit Parameteraufrufen</param>
            ''' <returns>True = Einfügen erfolgte | False = Einfügen wurde abgebrochen</returns>
            ''' <remarks></remarks>
            Public Function ExecuteAdd(ByVal SQL As String) As Boolean
                ' The passed SQL is only used to find the table name, which is the word after
                ' "FROM ". The command text itself is replaced further down.
                Dim startIndex As Integer = SQL.ToUpper.IndexOf("FROM ")
                If startIndex < 0 Then Return False
                If startIndex > 0 Then
                    startIndex = startIndex + "FROM ".Length
                End If
                ' The appended space ends a table name at the very end of the text. For "SELECT *
                ' FROM Kunden", the name ends at the string length and gives "Kunden".
                Dim stopnext As Integer = (SQL & " ").ToUpper.IndexOf(" ", startIndex + 1)
                ' Returns False when no name could be cut out. Nothing has been executed or
                ' cleared at this point.
                If stopnext <= startIndex Then Return False
                Dim TableName As String = SQL.Substring(startIndex, stopnext - startIndex)

                If OldSql <> SQL Then
                    If DbConn IsNot Nothing AndAlso DbConn.State <> ConnectionState.Closed Then
                        DbConn.Close()
                    End If
                End If
                OldSql = SQL
                ' A reader left open by GetHeaders or StartRead would block the insert.
                If DbReader IsNot Nothing Then DbReader.Close()
                DbCmd = New OleDbCommand(SQL, DbConn)

                Dim strKey As String
                For Each strKey In diParam.Keys
                    If TypeOf diParam(strKey) Is Date Then
                        ' Dates are passed as text in year-month-day form with 24-hour time, which
                        ' reads the same whatever the regional settings, not as a date parameter.
                        DbCmd.Parameters.AddWithValue(strKey, CType(diParam(strKey), Date).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
                    Else
                        DbCmd.Parameters.AddWithValue(strKey, diParam(strKey))
                    End If
                Next

                ' Column names are the keys given to AddValue, and OLE DB binds the "?" markers by
                ' position in this order. Keys Name and Ort give "INSERT INTO Kunden (Name,Ort)
                ' VALUES(?,?)".
                DbCmd.CommandText = CreateCommandText(TableName, DbCmd.Parameters)
                If DbConn.State <> ConnectionState.Open Then DbConn.Open()
                DbCmd.ExecuteNonQuery()
                DbConn.Close()
                ' Values are cleared only after a successful insert. If the insert throws, they
                ' are kept for the next call.
                diParam.Clear()

                Return True
            End Function

            Private Function ConnDb(ByVal DatabaseFileName As String) As OleDbConnection
                Try
                    ' Only creates the connection for the Jet provider. It is opened later by each
                    ' operation.
                    Dim DbConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DatabaseFileName
                    DbConn = New OleDbConnection(DbConnString)
                Catch ex As Exception

                End Try
                Return DbConn
            End Function

            Private Function CreateCommandText(ByVal TableName As String, ByVal ParameterCollection As OleDbParameterCollection) As String
                Dim sbCol As New StringBuilder
                Dim sbPar As New StringBuilder
                For Each Dbpa As OleDbParameter In ParameterCollection
                    sbCol.Append(Dbpa.ParameterName & ",")
                    sbPar.Append("?,")
                Next
                ' Removes the trailing comma. With no collected values, both lists stay empty and
                ' the statement has empty brackets.
                If sbCol.Length > 1 Then
                    sbCol.Remove(sbCol.Length - 1, 1)
                End If
                If sbPar.Length > 1 Then
                    sbPar.Remove(sbPar.Length - 1, 1)
                End If
                Return "INSERT INTO " & TableName & " (" & sbCol.ToString & ") VALUES(" & sbPar.ToString & ")"
            End Function

#Region "IDisposable Support"

            ' Bereinigen
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.DbCmd IsNot Nothing Then Me.DbCmd.Dispose()
                        Me.DbCmd = Nothing
                        ' The connection is closed here, while the command is disposed.
                        If Me.DbConn IsNot Nothing Then Me.DbConn.Close()
                        Me.DbConn = Nothing
                        If Me.DbReader IsNot Nothing Then Me.DbReader.Close()
                        Me.DbReader = Nothing
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ' Dieser Code wird von Visual Basic hinzugefügt,
            ' um das Dispose-Pattern richtig zu implementieren.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Sehen Sie oben in Dispose(disposing As Boolean).
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

#End Region

        End Class

    End Module
End Namespace
