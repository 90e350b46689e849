' Stand-in for System.Data.OleDb with the Jet provider, off Windows: Mono's OleDb throws
' NotImplementedException. Declared under the same full names in SCADA's own sources, these classes
' take the place of System.Data's. An Access file cannot be made here, so the database named by Data
' Source (X.mdb) is read from the plain text file beside it (X.txt): one [table] a block, a header
' line of column names (name:Type), then tab-separated rows. Only the members SCADA calls are here.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>The text file that holds the database named by Data Source.</summary>
        Friend ReadOnly Property DataFile As String
            Get
                Dim builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
                Dim source As String = CStr(builder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
                Return Path.ChangeExtension(source, ".txt")
            End Get
        End Property

        Public Sub Open()
            If Not File.Exists(DataFile) Then
                Throw New InvalidOperationException("Could not find file '" & DataFile & "'.")
            End If
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbCommand
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly selectText As String
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal selectText As String, ByVal connection As OleDbConnection)
            Me.selectText = selectText
            Me.connection = connection
        End Sub

        ''' <summary>
        ''' Runs "SELECT * FROM table" and fills the DataSet's "Table", as a data adapter does: its
        ''' columns are added where missing, then the rows. Returns the number of rows.
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim query As Match = Regex.Match(selectText, "^\s*SELECT\s+\*\s+FROM\s+\[?([^\]\s]+)\]?\s*$", RegexOptions.IgnoreCase)
            If Not query.Success Then
                Throw New InvalidOperationException("Syntax error in query '" & selectText & "'.")
            End If
            Dim tableName As String = query.Groups(1).Value
            Dim lines() As String = File.ReadAllLines(connection.DataFile)
            Dim start As Integer = Array.FindIndex(lines, Function(l) String.Equals(l.Trim(), "[" & tableName & "]", StringComparison.OrdinalIgnoreCase))
            If start < 0 Then
                Throw New InvalidOperationException("The database engine cannot find the input table or query '" & tableName & "'.")
            End If
            If Not dataSet.Tables.Contains("Table") Then dataSet.Tables.Add("Table")
            Dim table As DataTable = dataSet.Tables("Table")
            Dim names As New List(Of String)
            For Each header As String In lines(start + 1).Split(ControlChars.Tab)
                Dim parts() As String = header.Split(":"c)
                names.Add(parts(0))
                If Not table.Columns.Contains(parts(0)) Then
                    table.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1), True), GetType(String)))
                End If
            Next
            Dim count As Integer = 0
            For i As Integer = start + 2 To lines.Length - 1
                If lines(i).Trim() = "" OrElse lines(i).StartsWith("[") Then Exit For
                Dim row As DataRow = table.NewRow()
                Dim cells() As String = lines(i).Split(ControlChars.Tab)
                For c As Integer = 0 To Math.Min(cells.Length, names.Count) - 1
                    If cells(c) <> "" Then row(names(c)) = Convert.ChangeType(cells(c), table.Columns(names(c)).DataType, Globalization.CultureInfo.InvariantCulture)
                Next
                table.Rows.Add(row)
                count += 1
            Next
            Return count
        End Function
    End Class
End Namespace
