' Stand-in for the .NET Framework's ASP.NET SQL Server registration tool (aspnet_regsql.exe).
' No SQL Server can be had here, so it changes no database: it reads the session-state options
' that frmMain passes, refuses what the tool could not carry out (exit code 1), otherwise reports
' what it did, and appends each report or refusal as one line to aspnet_regsql.log beside itself.
Module aspnet_regsql

    Function Main(ByVal args() As String) As Integer
        Dim vOptions As New Dictionary(Of String, String)
        Dim vMessage As String = Nothing
        Dim vIndex As Integer = 0

        Do While vMessage Is Nothing And vIndex < args.Length
            Select Case args(vIndex)
                Case "-E", "-ssadd", "-ssremove"
                    vOptions(args(vIndex)) = String.Empty
                Case "-S", "-U", "-P", "-C", "-sstype", "-d"
                    If vIndex + 1 < args.Length Then
                        vOptions(args(vIndex)) = args(vIndex + 1)
                        vIndex += 1
                    Else
                        vMessage = "Refused: " & args(vIndex) & " needs a value."
                    End If
                Case Else
                    ' Any other option is refused here, including options the real
                    ' aspnet_regsql.exe accepts, such as -A or -sqlexportonly.
                    vMessage = "Refused: unknown option " & args(vIndex) & "."
            End Select
            vIndex += 1
        Loop

        ' Run with no arguments, this stub refuses with exit code 1, whereas the real tool opens
        ' its setup wizard.
        If vMessage IsNot Nothing Then
        ElseIf Not vOptions.ContainsKey("-S") And Not vOptions.ContainsKey("-C") Then
            vMessage = "Refused: neither a server (-S) nor a connection string (-C) was given."
        ElseIf vOptions.ContainsKey("-S") And Not vOptions.ContainsKey("-E") And Not vOptions.ContainsKey("-U") Then
            vMessage = "Refused: -S needs -E or -U."
        ElseIf vOptions.ContainsKey("-ssadd") = vOptions.ContainsKey("-ssremove") Then
            vMessage = "Refused: give one of -ssadd and -ssremove."
        ElseIf Not vOptions.ContainsKey("-sstype") OrElse Array.IndexOf(New String() {"t", "p", "c"}, vOptions("-sstype")) < 0 Then
            vMessage = "Refused: -sstype must be t, p or c."
        ElseIf vOptions("-sstype") = "c" And Not vOptions.ContainsKey("-d") Then
            vMessage = "Refused: -sstype c needs -d."
        End If

        Dim vExitCode As Integer = 1
        If vMessage Is Nothing Then
            vExitCode = 0
            vMessage = "Session state " & If(vOptions.ContainsKey("-ssadd"), "added to", "removed from")
            Select Case vOptions("-sstype")
                Case "t" : vMessage &= " tempdb"
                Case "p" : vMessage &= " ASPState"
                Case Else : vMessage &= " " & vOptions("-d")
            End Select
            If vOptions.ContainsKey("-C") Then
                vMessage &= " with connection string " & vOptions("-C")
            ElseIf vOptions.ContainsKey("-E") Then
                vMessage &= " on server " & vOptions("-S") & " with Windows authentication"
            Else
                vMessage &= " on server " & vOptions("-S") & " with SQL Server authentication as user " & vOptions("-U")
            End If
            vMessage &= "."
        End If

        Console.WriteLine(vMessage)
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aspnet_regsql.log"), vMessage & Environment.NewLine)
        Return vExitCode
    End Function

End Module
