' Stand-in for the Windows VPN dialer, RasDial.exe (and RasPhone.exe, a copy of it), which can't be had here.
' It answers as a dialer whose connection comes up: it reports the connection made (or ended, given /disconnect)
' as RasDial does and exits with 0, the code the caller reads as success.
'   RasDial.exe "NAME" "USER" "PASSWORD"     connect
'   RasPhone.exe "NAME" /d                   connect, the credentials typed into the dialer's own window
'   RasDial.exe "NAME" /disconnect           disconnect
Module RasDial

    Function Main(ByVal args As String()) As Integer
        Dim name As String = If(args.Length > 0, args(0), "")
        If args.Length > 1 AndAlso args(1).ToLower() = "/disconnect" Then
            Console.WriteLine("Disconnecting from " & name & "...")
        Else
            Console.WriteLine("Connecting to " & name & "...")
            Console.WriteLine("Successfully connected to " & name & ".")
        End If
        Console.WriteLine("Command completed successfully.")
        Return 0
    End Function

End Module
