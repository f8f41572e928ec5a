' Stand-in for OLE DB (System.Data.OleDb), which Mono does not implement: the connection, command,
' parameter and data adapter members that the module calls, handing the work to PostgreSQL through Npgsql.
' A stored procedure call becomes SELECT * FROM name(p1, p2, ...) with the parameters in order.
Imports System.Data.Common
Imports Npgsql

Namespace OleDb

    Public Enum OleDbType
        [Integer] = 3
        VarChar = 200
    End Enum

    ''' <summary>
    ''' Unlike the System.Data.OleDb connection, this class is not IDisposable, so it cannot sit in
    ''' a Using block and Close is the only way it gives back its PostgreSQL connection.
    ''' </summary>
    Public Class OleDbConnection
        Friend ReadOnly Connection As NpgsqlConnection

        Public Sub New(ByVal connectionString As String)
            ' The DSN names its provider as an OLE DB string does; PostgreSQL takes the rest.
            Dim builder As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
            builder.Remove("Provider")
            Connection = New NpgsqlConnection(builder.ConnectionString)
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public OleDbType As OleDbType
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, OleDbParameter)

        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Dim parameter As New OleDbParameter With {.ParameterName = name, .OleDbType = type}
            Add(parameter)
            Return parameter
        End Function

        Protected Overrides Function GetKeyForItem(ByVal item As OleDbParameter) As String
            Return item.ParameterName
        End Function
    End Class

    Public Class OleDbCommand
        Public CommandText As String
        Public Connection As OleDbConnection
        Public CommandType As CommandType = CommandType.Text
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Friend Function ToNpgsql() As NpgsqlCommand
            Dim command As New NpgsqlCommand With {.Connection = Connection.Connection}
            Dim names As New List(Of String)
            For Each parameter As OleDbParameter In Parameters
                Dim name As String = "p" & (names.Count + 1)
                Dim value As Object = If(parameter.Value, DBNull.Value)
                ' Only VarChar becomes text. Any other type goes to PostgreSQL as an integer,
                ' whereas the real OleDbType enum has many members beyond these two.
                If parameter.OleDbType = OleDbType.VarChar Then
                    command.Parameters.AddWithValue(name, NpgsqlTypes.NpgsqlDbType.Text, value)
                Else
                    command.Parameters.AddWithValue(name, NpgsqlTypes.NpgsqlDbType.Integer, value)
                End If
                names.Add("@" & name)
            Next
            If CommandType = CommandType.StoredProcedure Then
                command.CommandText = "SELECT * FROM " & CommandText.ToLowerInvariant() & "(" & String.Join(", ", names) & ")"
            Else
                command.CommandText = CommandText
            End If
            Return command
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            Using adapter As New NpgsqlDataAdapter(SelectCommand.ToNpgsql())
                Return adapter.Fill(table)
            End Using
        End Function
    End Class

End Namespace
