Imports System.Configuration
Imports MySqlConnector

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Database access for the BLL classes (connection string "CAS" of web.config). Values go in as
    ''' parameters, given as name/value pairs: Query("… WHERE PT_NO=@pt", "@pt", ptNo).
    ''' </summary>
    Friend NotInheritable Class Db

        Friend Shared Function Open() As MySqlConnection
            Dim cn As New MySqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            cn.Open()
            Return cn
        End Function

        Private Shared Function Command(ByVal cn As MySqlConnection, ByVal tx As MySqlTransaction, ByVal sql As String, ByVal args() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(sql, cn, tx)
            For i As Integer = 0 To args.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(args(i)), If(args(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

        Friend Shared Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Using cn As MySqlConnection = Open(), cmd As MySqlCommand = Command(cn, Nothing, sql, args), da As New MySqlDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                Return dt
            End Using
        End Function

        Friend Shared Function Execute(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using cn As MySqlConnection = Open(), cmd As MySqlCommand = Command(cn, Nothing, sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Shared Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using cn As MySqlConnection = Open(), cmd As MySqlCommand = Command(cn, Nothing, sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Runs a statement inside the caller's transaction.</summary>
        Friend Shared Function Execute(ByVal tx As MySqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using cmd As MySqlCommand = Command(tx.Connection, tx, sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Shared Function Scalar(ByVal tx As MySqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using cmd As MySqlCommand = Command(tx.Connection, tx, sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Runs an INSERT inside the caller's transaction; returns the new AUTO_INCREMENT value.</summary>
        Friend Shared Function Insert(ByVal tx As MySqlTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As Long
            Using cmd As MySqlCommand = Command(tx.Connection, tx, sql, args)
                cmd.ExecuteNonQuery()
                Return cmd.LastInsertedId
            End Using
        End Function

        ''' <summary>
        ''' The values of a comma list, also of one already quoted for an IN ('…') as a','b.
        ''' </summary>
        Friend Shared Function Items(ByVal list As String) As List(Of String)
            Dim values As New List(Of String)
            If list Is Nothing Then Return values
            For Each part As String In list.Split(","c)
                Dim value As String = part.Replace("'", "").Trim()
                If value <> "" Then values.Add(value)
            Next
            Return values
        End Function

        ''' <summary>
        ''' One parameter per value of the list, added to args; returns their names for an IN (…),
        ''' or NULL (matches nothing) for an empty list.
        ''' </summary>
        Friend Shared Function InList(ByVal name As String, ByVal list As String, ByVal args As List(Of Object)) As String
            Dim names As New List(Of String)
            For Each value As String In Items(list)
                Dim p As String = "@" & name & names.Count
                names.Add(p)
                args.Add(p)
                args.Add(value)
            Next
            Return If(names.Count = 0, "NULL", String.Join(",", names))
        End Function

        ''' <summary>A text value as a LIKE pattern: %TEXT%, upper case.</summary>
        Friend Shared Function Pattern(ByVal filter As String) As String
            Return "%" & If(filter, "").Trim().ToUpper() & "%"
        End Function

    End Class

End Namespace
