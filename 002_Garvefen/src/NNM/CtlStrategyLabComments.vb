Namespace NNM
Public Class CtlStrategyLabComments
    Inherits CtlStrategyTextBox

    'Displaying the HL7SessionNum from the DB in a special courier new font is needed so the arrows can more easily be distinguished
    Private _originalFont As System.Drawing.Font

    Sub New(FieldName As String, Ctl As ISOTextBox)
        MyBase.New(FieldName, Ctl)
        ' Taken once at construction so each record starts from the same font and the Courier New
        ' swap never compounds.
        _originalFont = Ctl.Font
    End Sub

	Public Overrides Sub SetScreenValue()
		MyBase.SetScreenValue()
		If Entity.FieldStr("HL7SessionNum") <> "" Then
			Ctl.Font = Garvefen.NNM.modControlsMisc.CloneWithFontFamily(_originalFont, "Courier New")
		Else
			Ctl.Font = _originalFont
		End If
	End Sub
End Class
End Namespace
