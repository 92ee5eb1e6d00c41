Imports System.Text.RegularExpressions
Imports Npgsql

Namespace GarviLin.DAL
    ''' <summary>
    ''' PostgreSQL access for every BLL. Connect_data sets the connection string once at sign-in.
    ''' PostgreSQL folds unquoted names to lower case, so each returned column gets back the
    ''' spelling that Database\UniSchedule.sql declares.
    ''' </summary>
    Public Class DataAccess
        ''' <summary>
        ''' Shared by every call; it must be set, as Connect_data does, before any query runs.
        ''' </summary>
        Public Shared ConnectionString As String
        ''' <summary>
        ''' Built on first use by Spelling and kept for the life of the process.
        ''' </summary>
        Private Shared mSpelling As Dictionary(Of String, String)

        ''' <summary>
        ''' Each call opens a fresh connection that the caller owns and must dispose; Connect_data
        ''' opens one and disposes it at once only to test the settings.
        ''' </summary>
        Public Shared Function OpenConnection() As NpgsqlConnection
            Dim cn As New NpgsqlConnection(ConnectionString)
            cn.Open()
            Return cn
        End Function

        Private Shared Function NewCommand(ByVal cn As NpgsqlConnection, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i.ToString, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>Runs a query; the values are passed as parameters @p0, @p1, …</summary>
        Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            ' The Using block closes the connection as soon as Fill has copied the rows into the
            ' table.
            Using cn As NpgsqlConnection = OpenConnection(), da As New NpgsqlDataAdapter(NewCommand(cn, sql, values))
                da.Fill(dt)
            End Using
            ' Renames only columns found in the map; for example "id_lop" becomes "ID_lop", while
            ' a quoted alias such as "Chon" keeps its spelling.
            For Each col As DataColumn In dt.Columns
                If Spelling.ContainsKey(col.ColumnName) Then col.ColumnName = Spelling(col.ColumnName)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' Returns the number of rows affected.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cn As NpgsqlConnection = OpenConnection()
                Return NewCommand(cn, sql, values).ExecuteNonQuery()
            End Using
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cn As NpgsqlConnection = OpenConnection()
                ' Returns the first column of the first row, or Nothing when the query yields no
                ' rows.
                Return NewCommand(cn, sql, values).ExecuteScalar()
            End Using
        End Function

        ''' <summary>lower-case name → the column's name as the schema's CREATE TABLE spells it.</summary>
        Private Shared ReadOnly Property Spelling() As Dictionary(Of String, String)
            Get
                If mSpelling Is Nothing Then
                    Dim map As New Dictionary(Of String, String)
                    ' The schema is read from the embedded resource "UniSchedule.sql".
                    Using r As New StreamReader(GetType(DataAccess).Assembly.GetManifestResourceStream("UniSchedule.sql"))
                        ' Captures each CREATE TABLE's parenthesised body up to the closing ");".
                        For Each body As Match In Regex.Matches(r.ReadToEnd, "CREATE TABLE[^(]*\(([^;]*)\);", RegexOptions.IgnoreCase)
                            ' The identifier at the start of each body line is taken as a column
                            ' name.
                            For Each col As Match In Regex.Matches(body.Groups(1).Value, "^\s*([A-Za-z_][A-Za-z0-9_]*)\s", RegexOptions.Multiline)
                                Dim name As String = col.Groups(1).Value
                                ' The first spelling seen wins when the same lower-case name
                                ' appears in several tables.
                                If Not map.ContainsKey(name.ToLower) Then map.Add(name.ToLower, name)
                            Next
                        Next
                    End Using
                    mSpelling = map
                End If
                Return mSpelling
            End Get
        End Property
    End Class
End Namespace
