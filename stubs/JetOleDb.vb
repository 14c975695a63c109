' Stand-in for the Microsoft Jet OLEDB provider (System.Data.OleDb), which Mono does not have.
' Declared under the same full names, so a program that links this file uses it in place of
' Mono's OleDb classes. It opens the "Data Source=" file of the connection string as an SQLite
' database through Mono.Data.Sqlite (a Windmill file made from stubs/windmill-schema.sql) and
' translates the Jet SQL that the programs use: #date# literals, VAL(), FROM table IN 'file',
' and ? parameters.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits Component

        Private Shared ReadOnly Registered As Boolean = RegisterFunctions()
        Friend Sqlite As SqliteConnection
        Public Property ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Private Shared Function RegisterFunctions() As Boolean
            SqliteFunction.RegisterFunction(GetType(JetVal))
            Return True
        End Function

        ''' <summary>The file named by Data Source.</summary>
        Public ReadOnly Property DataSource As String
            Get
                Dim builder As New DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
                Dim value As Object = Nothing
                Return If(builder.TryGetValue("Data Source", value), CStr(value), "")
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim file As String = DataSource
            ' Jet opens an existing database only.
            If Not IO.File.Exists(file) Then Throw New OleDbException("Could not find file '" & file & "'.")
            Dim connection As New SqliteConnection("Data Source=" & file & ";Version=3")
            Try
                connection.Open()
            Catch ex As SqliteException
                connection.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            Sqlite = connection
        End Sub

        Public Sub Close()
            If Sqlite Is Nothing Then Exit Sub
            Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    Public NotInheritable Class OleDbCommand
        Inherits Component

        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, Optional connection As OleDbConnection = Nothing)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return CInt(Run(Function(c) c.ExecuteNonQuery()))
        End Function

        Private Function Run(action As Func(Of SqliteCommand, Object)) As Object
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("ExecuteNonQuery requires an open Connection.")
            End If
            Return JetSql.Execute(Connection, CommandText, Parameters, action)
        End Function

    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits Component

        Public Property SelectCommand As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Fill(Function(a) a.Fill(dataSet, srcTable))
        End Function

        ' Like OleDb's, Fill opens a closed connection and closes it again.
        Private Function Fill(action As Func(Of SqliteDataAdapter, Integer)) As Integer
            ' When SelectCommand has no Connection, this stub fails on the State check below with
            ' a NullReferenceException, unlike OleDb's Fill, which throws an
            ' InvalidOperationException for a connection that was never set.
            Dim connection As OleDbConnection = SelectCommand.Connection
            Dim opened As Boolean = connection.State = ConnectionState.Closed
            If opened Then connection.Open()
            Try
                Return CInt(JetSql.Execute(connection, SelectCommand.CommandText, SelectCommand.Parameters,
                    Function(c)
                        Using adapter As New SqliteDataAdapter(c)
                            Return action(adapter)
                        End Using
                    End Function))
            Finally
                If opened Then connection.Close()
            End Try
        End Function

    End Class

    Public NotInheritable Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Shadows Function Add(value As OleDbParameter) As OleDbParameter
            MyBase.Add(value)
            Return value
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function
    End Class

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits Runtime.InteropServices.ExternalException

        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>Jet's VAL(): the number at the start of the text, 0 when there is none.</summary>
    <SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetVal
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return DBNull.Value
            Return Microsoft.VisualBasic.Conversion.Val(Convert.ToString(args(0), CultureInfo.InvariantCulture))
        End Function
    End Class

    ''' <summary>Turns a Jet statement into SQLite and runs it.</summary>
    Friend NotInheritable Class JetSql

        Private Shared ReadOnly ExternalTable As New Regex("FROM\s+(\S+)\s+IN\s+'((?:[^']|'')*)'", RegexOptions.IgnoreCase)

        Friend Shared Function Execute(connection As OleDbConnection, jet As String, parameters As OleDbParameterCollection, action As Func(Of SqliteCommand, Object)) As Object
            Dim attached As New List(Of String)
            Dim sql As String = ExternalTable.Replace(jet,
                Function(m)
                    Dim name As String = "jetin" & attached.Count.ToString()
                    Using attach As New SqliteCommand("ATTACH DATABASE @file AS " & name, connection.Sqlite)
                        attach.Parameters.AddWithValue("@file", m.Groups(2).Value.Replace("''", "'"))
                        Try
                            attach.ExecuteNonQuery()
                        Catch ex As SqliteException
                            Throw New OleDbException(ex.Message, ex)
                        End Try
                    End Using
                    attached.Add(name)
                    Return "FROM " & name & "." & m.Groups(1).Value
                End Function)
            Try
                Using command As New SqliteCommand(Translate(sql), connection.Sqlite)
                    For i As Integer = 0 To parameters.Count - 1
                        command.Parameters.AddWithValue("@p" & i.ToString(), parameters(i).Value)
                    Next
                    Return action(command)
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            Catch ex As FormatException
                Throw New OleDbException(ex.Message, ex)
            Finally
                For Each name As String In attached
                    Using detach As New SqliteCommand("DETACH DATABASE " & name, connection.Sqlite)
                        detach.ExecuteNonQuery()
                    End Using
                Next
            End Try
        End Function

        ''' <summary>Outside string literals: #date# becomes an ISO date literal, ? becomes @p0, @p1, ….</summary>
        Friend Shared Function Translate(jet As String) As String
            Dim result As New StringBuilder()
            Dim parameter As Integer = 0
            Dim i As Integer = 0
            While i < jet.Length
                Dim c As Char = jet(i)
                If c = "'"c Then
                    Dim close As Integer = i + 1
                    Do
                        close = jet.IndexOf("'"c, close)
                        If close < 0 Then close = jet.Length - 1 : Exit Do
                        If close + 1 < jet.Length AndAlso jet(close + 1) = "'"c Then close += 2 Else Exit Do
                    Loop
                    result.Append(jet, i, close - i + 1)
                    i = close + 1
                ElseIf c = "#"c AndAlso jet.IndexOf("#"c, i + 1) > 0 Then
                    Dim close As Integer = jet.IndexOf("#"c, i + 1)
                    result.Append("'").Append(JetDate(jet.Substring(i + 1, close - i - 1))).Append("'")
                    i = close + 1
                ElseIf c = "?"c Then
                    result.Append("@p").Append(parameter)
                    parameter += 1
                    i += 1
                Else
                    result.Append(c)
                    i += 1
                End If
            End While
            Return result.ToString()
        End Function

        Private Shared Function JetDate(text As String) As String
            Dim value As Date
            ' A #date# literal is read in the current culture first, and in the invariant culture
            ' only when that fails. Jet instead always reads such literals month first, whatever
            ' the culture. So under a day-first culture #03/04/2020# becomes 2020-04-03 in this
            ' stub but 4 March in Jet.
            If Not Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, value) Then
                value = Date.Parse(text, CultureInfo.InvariantCulture)
            End If
            Return value.ToString(If(value.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
