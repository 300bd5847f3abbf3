' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement.
' It hands every statement to SQLite through Mono.Data.Sqlite, with only the members the program
' calls. The Jet functions that SQLite lacks or cannot parse (len, left, right) are registered here.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetLen))
            SqliteFunction.RegisterFunction(GetType(JetLeft))
            SqliteFunction.RegisterFunction(GetType(JetRight))
        End Sub

        ''' <summary>
        ''' Only the Data Source of the Jet string is used; the provider and the password mean
        ''' nothing to SQLite.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder
            builder.ConnectionString = connectionString
            Connection = New SqliteConnection("Data Source=" & CStr(builder("Data Source")))
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub

        ''' <summary>
        ''' SQLite reads LEFT and RIGHT as join keywords, so outside string literals left( and
        ''' right( become calls of jet_left and jet_right.
        ''' </summary>
        Friend Function CreateCommand(ByVal sql As String) As SqliteCommand
            sql = Regex.Replace(sql, "'[^']*'|\b(left|right)\s*\(", _
                Function(m As Match) If(m.Groups(1).Success, "jet_" & m.Groups(1).Value & "(", m.Value), _
                RegexOptions.IgnoreCase)
            Return New SqliteCommand(sql, Connection)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly adapter As SqliteDataAdapter

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            adapter = New SqliteDataAdapter(connection.CreateCommand(sql))
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, srcTable)
        End Function
    End Class

    ''' <summary>
    ''' Parameters bind by their names, or by their order to '?' marks, as Jet binds them.
    ''' </summary>
    Public Class OleDbCommand
        Private ReadOnly command As SqliteCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            command = connection.CreateCommand(sql)
        End Sub

        Public ReadOnly Property Parameters() As SqliteParameterCollection
            Get
                Return command.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return command.ExecuteNonQuery()
        End Function
    End Class

    ''' <summary>
    ''' Each value is the DbType that SQLite binds the parameter as.
    ''' </summary>
    Public Enum OleDbType
        VarWChar = DbType.String
    End Enum

    ''' <summary>
    ''' Jet's Len: the number of characters.
    ''' </summary>
    <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)> _
    Public Class JetLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Len(Convert.ToString(args(0)))
        End Function
    End Class

    ''' <summary>
    ''' Jet's Left: the first n characters.
    ''' </summary>
    <SqliteFunction(Name:="jet_left", Arguments:=2, FuncType:=FunctionType.Scalar)> _
    Public Class JetLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Left(Convert.ToString(args(0)), CInt(args(1)))
        End Function
    End Class

    ''' <summary>
    ''' Jet's Right: the last n characters.
    ''' </summary>
    <SqliteFunction(Name:="jet_right", Arguments:=2, FuncType:=FunctionType.Scalar)> _
    Public Class JetRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Right(Convert.ToString(args(0)), CInt(args(1)))
        End Function
    End Class

End Namespace
