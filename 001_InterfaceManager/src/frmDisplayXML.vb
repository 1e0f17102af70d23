''' <summary>
''' Shows the XML that a test HL7 file was parsed into, read-only.
''' </summary>
Public Class frmDisplayXML
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}

    Public Sub New()
        Me.Text = "HL7 Message as XML"
        Me.ClientSize = New Size(640, 480)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(TextBox1)
    End Sub

End Class
