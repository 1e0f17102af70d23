' Collects control helpers: a SendMessage import with redraw and show-window message numbers, font
' copies that change one attribute, Ctrl-key characters, and a textbox width estimate based on
' measuring sample text.
Namespace NNM
Public Module modControlsMisc

   Public Declare Auto Function SendMessage Lib "user32.dll" _
       (ByVal hWnd As IntPtr, ByVal Msg As UInteger, _
       ByVal wParam As IntPtr, ByVal lParam As IntPtr) _
       As IntPtr

   Public Const WM_SETREDRAW As Integer = &HB
   Public Const WM_SHOWWINDOW As Integer = &H18

   Public Function CloneWithResize(ByVal input As Font, ByVal size As Single) As Font
        Return New Font(input.FontFamily, size, input.Style, input.Unit, _
            input.GdiCharSet, input.GdiVerticalFont)
   End Function
   Public Function CloneWithFontFamily(ByVal input As Font, ByVal FontFamily As String) As Font
        Return New Font(FontFamily, input.Size, input.Style, input.Unit,
            input.GdiCharSet, input.GdiVerticalFont)
   End Function

   ''' <summary>
   ''' These are the characters a KeyPress event receives for Ctrl+A, Ctrl+C, Ctrl+V and Ctrl+X,
   ''' each equal to the letter's position in the alphabet.
   ''' </summary>
   Friend Const KeyCtrlA As Char = ChrW(1)
   Friend Const KeyCtrlC As Char = ChrW(3)
   Friend Const KeyCtrlV As Char = ChrW(22)
   Friend Const KeyCtrlX As Char = ChrW(24)


    Public Sub TextBoxWidthEstimate(ByVal ctl As ISOTextBox, ByVal MaxWidth As Integer)
        Dim Dest As Integer
        'This calculates the desired width of the textbox,
        'Based on the maxlength property, and the maximum width
        'Permitted on the form.
        Dest = Math.Min(modControlsMisc.TextWidthEstimate(ctl.Font, ctl.MaxLength), MaxWidth)

        ' The width is assigned only when it differs, which avoids a needless resize.
        If Dest <> ctl.Width Then ctl.Width = Dest

    End Sub

    Public Function TextWidthEstimate(ByVal font As System.Drawing.Font, ByVal Length As Integer) As Integer
        Dim CandidateString As String
        Dim Reps As Integer

        ' The sample sentence is 47 characters. For a Length of 100, Reps is Ceiling(100/47) = 3,
        ' the joined text is 143 characters, and it is cut to 100 before measuring. A Length of 0
        ' gives an empty string and a width of 0.
        Reps = CInt(Math.Ceiling(Length / Len("WWThe quick brown fox jumped over the lazy dog.")))

        CandidateString = Left(String.Join(" ", Enumerable.Repeat("WWThe quick brown fox jumped over the lazy dog.", Reps)), Length)

        Return TextRenderer.MeasureText(CandidateString, font).Width

    End Function

End Module
End Namespace
