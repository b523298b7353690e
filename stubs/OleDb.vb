' Stand-in for the Access database engine (ACE / Jet OLE DB provider), which is not to be had here:
' the System.Data.OleDb classes that Lorvera calls, declared in the program's own source so that they
' are taken over the ones in System.Data. They hand the work to SQLite through Mono.Data.Sqlite, and
' turn the Access SQL that Lorvera sends (TOP n, #date# literals, NOW, INT, Rnd, ? by position) into
' SQLite SQL. The database file keeps its name, Lorvera_v2.mdb, and is an SQLite file.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private Shared blnFunctionsRegistered As Boolean = False
        Friend objSqlite As SqliteConnection
        Private strFilePath As String

        Public Sub New(ByVal strConnString As String)
            Dim mtcSource As Match = Regex.Match(strConnString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Dim objDataDirectory As Object = AppDomain.CurrentDomain.GetData("DataDirectory")
            Dim strDataDirectory As String = If(objDataDirectory Is Nothing, AppDomain.CurrentDomain.BaseDirectory, CStr(objDataDirectory))
            strFilePath = mtcSource.Groups(1).Value.Replace("\", "/")
            If strFilePath.StartsWith("|DataDirectory|", StringComparison.OrdinalIgnoreCase) Then
                strFilePath = Path.Combine(strDataDirectory, strFilePath.Substring("|DataDirectory|".Length).TrimStart("/"c))
            End If
            If Not blnFunctionsRegistered Then
                SqliteFunction.RegisterFunction(GetType(AccessNow))
                SqliteFunction.RegisterFunction(GetType(AccessInt))
                SqliteFunction.RegisterFunction(GetType(AccessRnd))
                blnFunctionsRegistered = True
            End If
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If objSqlite Is Nothing Then Return ConnectionState.Closed
                Return objSqlite.State
            End Get
        End Property

        ''' <summary>
        ''' Like Access, a missing database file does not open.
        ''' </summary>
        Public Sub Open()
            If Not File.Exists(strFilePath) Then
                Throw New InvalidOperationException("Could not find file '" & strFilePath & "'.")
            End If
            objSqlite = New SqliteConnection("Data Source=" & strFilePath & ";Version=3;FailIfMissing=True")
            objSqlite.Open()
        End Sub

        Public Sub Close()
            If objSqlite IsNot Nothing Then
                objSqlite.Dispose()
                objSqlite = Nothing
            End If
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(objSqlite.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbTransaction
        Friend objSqlite As SqliteTransaction

        Friend Sub New(ByVal objTransaction As SqliteTransaction)
            objSqlite = objTransaction
        End Sub

        Public Sub Commit()
            objSqlite.Commit()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend lstParameters As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal strName As String, ByVal objValue As Object) As OleDbParameter
            Dim objParameter As New OleDbParameter With {.ParameterName = strName, .Value = objValue}
            lstParameters.Add(objParameter)
            Return objParameter
        End Function

        Public Function Add(ByVal strName As String, ByVal enmType As OleDbType) As OleDbParameter
            Return AddWithValue(strName, Nothing)
        End Function

        Public Sub Clear()
            lstParameters.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = CommandType.Text
        Public Property CommandTimeout As Integer = 30
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using objCommand As SqliteCommand = ToSqlite()
                Return objCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using objCommand As SqliteCommand = ToSqlite()
                Return objCommand.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' The same command for SQLite: the Access SQL turned into SQLite SQL, and the parameters
        ''' bound by position, as OLE DB binds them, whatever their names.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim objCommand As New SqliteCommand(ToSqliteText(CommandText), Connection.objSqlite)
            objCommand.CommandTimeout = CommandTimeout
            ' A committed transaction no longer holds the connection, and the command runs without it.
            If Transaction IsNot Nothing AndAlso Transaction.objSqlite.Connection IsNot Nothing Then
                objCommand.Transaction = Transaction.objSqlite
            End If
            For Each objParameter As OleDbParameter In Parameters.lstParameters
                objCommand.Parameters.Add(New SqliteParameter() With {.Value = objParameter.Value})
            Next
            Return objCommand
        End Function

        Friend Shared Function ToSqliteText(ByVal strSql As String) As String
            ' #...# date literals, month first as Access reads them
            strSql = Regex.Replace(strSql, "#([^#]+)#",
                Function(m) "'" & DateTime.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss") & "'")
            ' NOW without brackets is a function in Access
            strSql = Regex.Replace(strSql, "\bNOW\b(?!\s*\()", "NOW()", RegexOptions.IgnoreCase)
            ' SELECT TOP n ... becomes SELECT ... LIMIT n
            Dim mtcTop As Match = Regex.Match(strSql, "^\s*SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If mtcTop.Success Then
                strSql = "SELECT " & strSql.Substring(mtcTop.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & mtcTop.Groups(1).Value & ";"
            End If
            Return strSql
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private objSelectCommand As OleDbCommand

        Public Sub New(ByVal objCommand As OleDbCommand)
            objSelectCommand = objCommand
        End Sub

        ''' <summary>
        ''' Opens the connection when it is closed, and closes it again afterwards, as ADO.NET does.
        ''' </summary>
        Public Function Fill(ByVal ds As DataSet, ByVal strTable As String) As Integer
            Dim blnOpened As Boolean = False
            If objSelectCommand.Connection.State <> ConnectionState.Open Then
                objSelectCommand.Connection.Open()
                blnOpened = True
            End If
            Try
                Using objCommand As SqliteCommand = objSelectCommand.ToSqlite()
                    Using objAdapter As New SqliteDataAdapter(objCommand)
                        Return objAdapter.Fill(ds, strTable)
                    End Using
                End Using
            Finally
                If blnOpened Then objSelectCommand.Connection.Close()
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Access's NOW as a number (days since 30 December 1899), so that it can be multiplied.
    ''' </summary>
    <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class AccessNow
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return DateTime.Now.ToOADate()
        End Function
    End Class

    ''' <summary>
    ''' Access's INT: rounds down.
    ''' </summary>
    <SqliteFunction(Name:="INT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class AccessInt
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Math.Floor(Convert.ToDouble(args(0)))
        End Function
    End Class

    ''' <summary>
    ''' Access's Rnd, which is VB's: a negative number gives the same value each time.
    ''' </summary>
    <SqliteFunction(Name:="RND", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class AccessRnd
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return CDbl(Microsoft.VisualBasic.VBMath.Rnd(Convert.ToSingle(args(0))))
        End Function
    End Class

End Namespace
