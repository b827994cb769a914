' Stand-in for Oracle's ODP.NET client (Oracle.DataAccess.Client), which is not to be had here.
' It hands every call on to MySqlConnector and a local MariaDB run in its Oracle mode
' (sql_mode ORACLE), so the project's SQL with NVL, ROWNUM, DUAL and || runs unchanged.
' Only the members the project calls are here; ":NAME" binds are sent as "@NAME".
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace Oracle.DataAccess.Client

    ''' <summary>A connection. The string takes ODP's keys: User Id, Password and Data Source (host[:port]/database).</summary>
    Public Class OracleConnection
        Implements IDisposable

        Friend ReadOnly mcnn As New MySqlConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                Return mcnn.State
            End Get
        End Property

        Public Sub Open()
            Dim b As New MySqlConnectionStringBuilder With {.CharacterSet = "utf8mb4", .AllowUserVariables = False}
            For Each part As String In ConnectionString.Split(";"c)
                Dim kv As String() = part.Split(New Char() {"="c}, 2)
                If kv.Length < 2 Then Continue For
                Dim value As String = kv(1).Trim()
                ' Keys other than User Id, Password and Data Source are dropped here, so settings
                ' such as Pooling or Connection Timeout have no effect, unlike ODP.NET, which
                ' applies them.
                Select Case kv(0).Trim().ToUpperInvariant()
                    Case "USER ID" : b.UserID = value
                    Case "PASSWORD" : b.Password = value
                    Case "DATA SOURCE"
                        Dim m As Match = Regex.Match(value, "^([^:/]+)(?::(\d+))?/(.+)$")
                        ' Only host[:port]/database is accepted, and anything else throws
                        ' ArgumentException; ODP.NET also takes TNS aliases and full connect
                        ' descriptors as Data Source.
                        If Not m.Success Then Throw New ArgumentException("Data Source must be host[:port]/database: " & value)
                        b.Server = m.Groups(1).Value
                        If m.Groups(2).Success Then b.Port = CUInt(m.Groups(2).Value)
                        b.Database = m.Groups(3).Value
                End Select
            Next
            mcnn.ConnectionString = b.ConnectionString
            mcnn.Open()
            Using cmd As New MySqlCommand("SET SESSION sql_mode='ORACLE'", mcnn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            mcnn.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mcnn.Dispose()
        End Sub
    End Class

    ''' <summary>A named value bound to a ":NAME" placeholder.</summary>
    Public Class OracleParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OracleParameterCollection
        Inherits List(Of OracleParameter)

        Public Overloads Function Add(ByVal name As String, ByVal value As Object) As OracleParameter
            Dim p As New OracleParameter With {.ParameterName = name, .Value = value}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OracleCommand
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OracleConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String
        Public Property Connection As OracleConnection
        Public ReadOnly Property Parameters As New OracleParameterCollection

        Private Function Build() As MySqlCommand
            Dim sql As String = CommandText
            Dim cmd As New MySqlCommand With {.Connection = Connection.mcnn}
            ' Parameters are matched to placeholders by name here, while an ODP.NET OracleCommand
            ' binds by position unless BindByName is set to True.
            For Each p As OracleParameter In Parameters
                Dim name As String = p.ParameterName.TrimStart(":"c)
                sql = Regex.Replace(sql, ":" & Regex.Escape(name) & "\b", "@" & name)
                cmd.Parameters.AddWithValue("@" & name, If(p.Value, DBNull.Value))
            Next
            cmd.CommandText = sql
            Return cmd
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(Build().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As MySqlCommand = Build()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As MySqlCommand = Build()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Disposing does nothing here, whereas ODP.NET's OracleCommand releases its resources;
        ''' each Build call makes a fresh MySqlCommand instead.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A forward-only reader; usable wherever an IDataReader is wanted (DataTable.Load).</summary>
    Public NotInheritable Class OracleDataReader
        Inherits DbDataReader

        Private ReadOnly mdrd As MySqlDataReader

        Friend Sub New(ByVal reader As MySqlDataReader)
            mdrd = reader
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return mdrd.Depth
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mdrd.FieldCount
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mdrd.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mdrd.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mdrd.RecordsAffected
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return mdrd(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mdrd(name)
            End Get
        End Property

        Public Overrides Sub Close()
            mdrd.Close()
        End Sub
        Public Overrides Function Read() As Boolean
            Return mdrd.Read()
        End Function
        Public Overrides Function NextResult() As Boolean
            Return mdrd.NextResult()
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Return mdrd.GetSchemaTable()
        End Function
        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return mdrd.GetBoolean(ordinal)
        End Function
        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return mdrd.GetByte(ordinal)
        End Function
        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mdrd.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return mdrd.GetChar(ordinal)
        End Function
        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mdrd.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return mdrd.GetDataTypeName(ordinal)
        End Function
        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return mdrd.GetDateTime(ordinal)
        End Function
        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return mdrd.GetDecimal(ordinal)
        End Function
        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return mdrd.GetDouble(ordinal)
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return mdrd.GetEnumerator()
        End Function
        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return mdrd.GetFieldType(ordinal)
        End Function
        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return mdrd.GetFloat(ordinal)
        End Function
        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return mdrd.GetGuid(ordinal)
        End Function
        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return mdrd.GetInt16(ordinal)
        End Function
        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return mdrd.GetInt32(ordinal)
        End Function
        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return mdrd.GetInt64(ordinal)
        End Function
        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return mdrd.GetName(ordinal)
        End Function
        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return mdrd.GetOrdinal(name)
        End Function
        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return mdrd.GetString(ordinal)
        End Function
        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return mdrd.GetValue(ordinal)
        End Function
        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Return mdrd.GetValues(values)
        End Function
        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return mdrd.IsDBNull(ordinal)
        End Function
    End Class

End Namespace
