' Orders HL7 segment strings by the position of their three-letter designator in a fixed list,
' except that two OBX, DG1 or RXC segments compare by the integer in their first field, found by
' splitting on FieldSeparator.
Imports System.Collections
Imports System.Runtime.InteropServices
Namespace HL7

    <ComVisible(False)> Public Class segmentComparer
        Implements IComparer
        Public FieldSeparator As String

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim lstSequence As New List(Of String)(
            {"MSH", "EVN", "PID", "PV1", "AL1", "ORC", "RXE", "RXR", "RXC", "RXA",
             "TXA", "OBR", "OBX", "FT1", "DG1", "ZRX"})
            ' Each value's text must be at least three characters long, or Substring throws.
            Dim xDesig As String = x.ToString.Substring(0, 3)
            Dim yDesig = y.ToString.Substring(0, 3)
            Dim intX As Integer
            Dim intY As Integer
            If x.ToString = y.ToString Then Return 0
            If xDesig = yDesig AndAlso {"OBX", "DG1", "RXC"}.Contains(xDesig) Then
                Dim xArr() As String = x.ToString.Split(FieldSeparator)
                Dim yArr() As String = y.ToString.Split(FieldSeparator)
                ' Field 1 must parse as an integer, so with "|" as separator "OBX|2" sorts before
                ' "OBX|10".
                intX = Convert.ToInt32(xArr(1))
                intY = Convert.ToInt32(yArr(1))
            Else
                intX = lstSequence.IndexOf(xDesig)
                intY = lstSequence.IndexOf(yDesig)
            End If
            ' Unlisted designators get -1 and sort after listed ones; two unlisted segments
            ' compare equal.
            If intX = intY Then
                Return 0
            ElseIf intX = -1 Then
                Return 1
            ElseIf intY = -1 Then
                Return -1
            ElseIf intX = intY Then
                Return 0
            ElseIf intX < intY Then
                Return -1
            Else
                Return 1
            End If
        End Function


    End Class

End Namespace
