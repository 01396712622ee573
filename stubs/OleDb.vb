' Stand-in for the Jet OLE DB provider (System.Data.OleDb is not implemented on Mono 6.8): the
' classes sit in the global namespace, so they win over the imported System.Data.OleDb ones, and
' hand the work on to SQLite (Mono.Data.Sqlite), opening the file that Data Source names. Positional
' "?" parameters are bound in the order they are added; Jet's left() is supplied to the engine.
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Implements IDisposable
    Public Property ConnectionString As String
    Friend Inner As SqliteConnection

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String)
        Me.ConnectionString = connectionString
    End Sub

    Public Sub Open()
        Dim file As String = ""
        For Each part As String In ConnectionString.Split(";"c)
            If part.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then file = part.Substring(part.IndexOf("="c) + 1).Trim()
        Next
        ' A missing file throws FileNotFoundException here, while the Jet provider reports it as
        ' an OleDbException. Only Data Source is read from the string, so Provider and the
        ' password have no effect.
        If Not IO.File.Exists(file.Replace("\", "/")) Then Throw New IO.FileNotFoundException("Jet database not found", file)
        SqliteFunction.RegisterFunction(GetType(JetLeft))
        Inner = New SqliteConnection("Data Source=" & file.Replace("\", "/"))
        Inner.Open()
    End Sub

    Public Sub Close()
        If Inner IsNot Nothing Then Inner.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub
End Class

<SqliteFunction(Name:="left", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class JetLeft
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        ' A Null first argument reaches CStr as DBNull and throws here, while Jet's Left returns
        ' Null for it.
        Return Microsoft.VisualBasic.Left(CStr(args(0)), CInt(args(1)))
    End Function
End Class

Public Class OleDbParameterCollection
    Friend Values As New List(Of Object)
    ''' <summary>
    ''' The name is dropped and nothing is returned, where OleDb's AddWithValue returns the new
    ''' OleDbParameter.
    ''' </summary>
    Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
        Values.Add(value)
    End Sub
End Class

Public Class OleDbCommand
    Public Property CommandText As String
    Public Property Connection As OleDbConnection
    ''' <summary>
    ''' Build never reads this, so StoredProcedure is run as plain SQL text, where OleDb would call
    ''' it as a procedure.
    ''' </summary>
    Public Property CommandType As CommandType = CommandType.Text
    Public ReadOnly Property Parameters As New OleDbParameterCollection

    Public Sub New()
    End Sub

    Public Sub New(ByVal commandText As String)
        Me.CommandText = commandText
    End Sub

    Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
        Me.CommandText = commandText
        Me.Connection = connection
    End Sub

    ' Numbers each "?" outside quotes as @p1, @p2 … and binds the added values in that order.
    Friend Function Build() As SqliteCommand
        Dim sql As New Text.StringBuilder
        Dim quoted As Boolean = False
        Dim n As Integer = 0
        For Each c As Char In CommandText
            If c = "'"c Then quoted = Not quoted
            If c = "?"c And Not quoted Then
                n += 1
                sql.Append("@p" & n)
            Else
                sql.Append(c)
            End If
        Next
        ' LEFT is a join keyword to SQLite: Jet's left(x, n) is called as the quoted function name.
        Dim text As String = System.Text.RegularExpressions.Regex.Replace(sql.ToString(), "\bleft\s*\(", """left""(", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim cmd As New SqliteCommand(text, Connection.Inner)
        For i As Integer = 0 To Parameters.Values.Count - 1
            cmd.Parameters.AddWithValue("@p" & (i + 1), Parameters.Values(i))
        Next
        Return cmd
    End Function

    Public Function ExecuteReader() As OleDbDataReader
        Return New Data.OleDb.OleDbDataReader(Build().ExecuteReader())
    End Function

    Public Function ExecuteNonQuery() As Integer
        Return Build().ExecuteNonQuery()
    End Function

    Public Function ExecuteScalar() As Object
        Return Build().ExecuteScalar()
    End Function

    ''' <summary>
    ''' Does nothing, unlike OleDbCommand.Cancel, which tries to stop a command that is running.
    ''' </summary>
    Public Sub Cancel()
    End Sub
End Class

Public Class OleDbDataReader
    Friend Inner As SqliteDataReader

    Friend Sub New(ByVal inner As SqliteDataReader)
        Me.Inner = inner
    End Sub

    Public Function Read() As Boolean
        Return Inner.Read()
    End Function

    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return Inner(name)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return Inner(index)
        End Get
    End Property

    Public Sub Close()
        Inner.Close()
    End Sub
End Class

Public Class OleDbDataAdapter
    Public Property SelectCommand As OleDbCommand

    Public Sub New()
    End Sub

    Public Sub New(ByVal selectCommandText As String, ByVal connection As OleDbConnection)
        SelectCommand = New OleDbCommand(selectCommandText, connection)
    End Sub

    ' Opens the connection for the fill when it is closed, as OleDb does, and closes it after.
    Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
        Dim conn As OleDbConnection = SelectCommand.Connection
        Dim opened As Boolean = conn.Inner Is Nothing OrElse conn.Inner.State <> ConnectionState.Open
        If opened Then conn.Open()
        If Not dataSet.Tables.Contains(srcTable) Then dataSet.Tables.Add(srcTable)
        Using reader As SqliteDataReader = SelectCommand.Build().ExecuteReader()
            dataSet.Tables(srcTable).Load(reader)
        End Using
        If opened Then conn.Close()
        ' Gives every row now in the table, where OleDb's Fill gives only the rows this call added
        ' or refreshed. The two differ when the table already held rows, because DataTable.Load
        ' merges into them.
        Return dataSet.Tables(srcTable).Rows.Count
    End Function
End Class

' The code also names these classes as OleDb.X and Data.OleDb.X; each such name is the same class.
Namespace OleDb
    Public Class OleDbConnection
        Inherits Global.OleDbConnection
        Public Sub New()
        End Sub
        Public Sub New(ByVal connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits Global.OleDbCommand
        Public Sub New(ByVal commandText As String)
            MyBase.New(commandText)
        End Sub
        Public Sub New(ByVal commandText As String, ByVal connection As Global.OleDbConnection)
            MyBase.New(commandText, connection)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Inherits Global.OleDbDataAdapter
        Public Sub New()
        End Sub
        Public Sub New(ByVal selectCommandText As String, ByVal connection As Global.OleDbConnection)
            MyBase.New(selectCommandText, connection)
        End Sub
    End Class

    Public Class OleDbDataReader
        Inherits Global.OleDbDataReader
        Friend Sub New(ByVal inner As SqliteDataReader)
            MyBase.New(inner)
        End Sub
    End Class
End Namespace

Namespace Data.OleDb
    Public Class OleDbConnection
        Inherits Global.OleDb.OleDbConnection
        Public Sub New(ByVal connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits Global.OleDb.OleDbCommand
        Public Sub New(ByVal commandText As String, ByVal connection As Global.OleDbConnection)
            MyBase.New(commandText, connection)
        End Sub
    End Class

    Public Class OleDbDataReader
        Inherits Global.OleDb.OleDbDataReader
        Friend Sub New(ByVal inner As SqliteDataReader)
            MyBase.New(inner)
        End Sub
    End Class
End Namespace
