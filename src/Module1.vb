Imports System.Data.OleDb ' database
Module Module1
    ''' <summary>
    ''' The connection is opened once in main and then reused by progmod_login, so main must run
    ''' before any login attempt.
    ''' </summary>
    Dim db_connect As New OleDbConnection
    Dim db_command As OleDbCommand
    Dim db_datareader As OleDbDataReader
    Dim login_username As String
    Dim login_password As String
    Dim login_state As Boolean

    ''' <summary>
    ''' An exception from opening the connection or from the login step is caught here and its
    ''' description printed, after which the program ends.
    ''' </summary>
    Sub main()
        Try
            db_connect.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='C:\Documents and Settings\jdoe\My Documents\Visual Studio 2005\Projects\ConsoleLoginSystem\ConsoleLoginSystem\loginsys.mdb'"
            db_connect.Open()
            Console.WriteLine("- Database connected")
            Console.WriteLine("Welcome to CONSOLE Login System")
            progmod_login()


        Catch
            Console.WriteLine(" - Database connection failed. Cause:" & Err.Description)
        End Try

    End Sub
    Sub progmod_login()
        Console.Write("Enter your username:")
        login_username = Console.ReadLine()
        Console.Write("Enter your password:")
        login_password = Console.ReadLine()

        ' Every row of tbl_users is fetched and compared in memory rather than filtered by the
        ' query.
        db_command = New OleDbCommand("SELECT username,password,nickname FROM tbl_users", db_connect)
        db_datareader = db_command.ExecuteReader

        While db_datareader.Read
            ' A row matches only when both the stored username and password equal the typed text.
            If db_datareader.Item("username") = login_username And db_datareader.Item("password") = login_password Then
                Console.WriteLine("Welcome " & db_datareader.Item("nickname") & ". You have successfully login. =)")
                login_state = True
                ' Stops at the first matching row, so duplicate usernames greet only the first
                ' match.
                Exit While
            End If
        End While

        ' Stays False when no row matched, including when tbl_users is empty.
        If login_state = False Then
            Console.WriteLine("Login failed. Please Try again")
        End If

    End Sub

End Module
