' Declares what a control strategy provides for one named field: setting, reading and clearing its
' screen value, back colours, focus, input enabling and a settable manager.
Namespace NNM
Public Interface ICtlStrategy

	ReadOnly Property FieldName As String
	ReadOnly Property CtlValue As Object
	Property CtlManager As NNMCtlManager
	ReadOnly Property SupportsValueRangeColors As Boolean

	Sub SetScreenValue()
	Sub GetScreenValue()
	Sub ClearScreenValue()
	Sub SetBackColor(ByVal BackColor As System.Drawing.Color, ByVal AlsoSetDefaultBackColor As Boolean)
	Sub ResetBackColor()
	Sub SetFocus()
	Sub DisableInput()
	Sub EnableInput()
	Sub SetUOMToolTip()

End Interface
End Namespace
