' Holds process-wide state and helpers: the current application, an error log path, window-close
' message constants, a cached machine name, and a Nothing/DBNull test.
Imports Garvefen.NeoData

<System.Runtime.InteropServices.ComVisible(False)> Public Module modGlobals

    Public CurrentApplication As GarvefenAppsEnum

    Public ErrorLogFile As String = ""

    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const SC_CLOSE As Integer = &HF060

    ''' <summary>
    ''' An empty value means not yet computed, so GetMachineName builds it once and reuses it.
    ''' </summary>
    Private _machineName As String = ""
    Public Function GetMachineName() As String

        Dim stripped_name As String
        Dim i As Integer
        Dim bad_chars() As Char
        Dim rand_gen As Random

        If (_machineName.Length = 0) Then
            ' A name from NDInterop takes precedence and is used unaltered.
            If NDInterop.NDMachineName.Length > 0 Then
                _machineName = NDInterop.NDMachineName
            Else
                stripped_name = SystemInformation.ComputerName.ToUpper
                If stripped_name = "" Then
                    ' Masking the ticks to 31 bits keeps the seed a non-negative Integer.
                    rand_gen = New Random(Date.Now.Ticks And &H7FFFFFFF)
                    stripped_name = "NONAME_" & rand_gen.Next(100000000)
                End If
                ' Spaces and these punctuation marks become underscores, e.g. MY-PC.LAB becomes
                ' MY_PC_LAB.
                bad_chars = " !""#$&'()*+,-./:;<=>?@[\]^`{|}~".ToCharArray
                For i = 0 To bad_chars.Length - 1
                    stripped_name = Replace(stripped_name, bad_chars(i), "_")
                Next

                ' Forces a leading letter, e.g. 9LAB becomes A9LAB; the name cannot be empty here.
                If Not Char.IsLetter(stripped_name(0)) Then
                    stripped_name = "A" & stripped_name
                End If

                _machineName = stripped_name
            End If

        End If
        Return _machineName

    End Function


    Public Function IsNothingOrDBNull(ByVal val As Object) As Boolean
        ' Or evaluates both tests, and each accepts Nothing.
        Return IsNothing(val) Or IsDBNull(val)
    End Function

End Module
