''' <summary>
''' A date and a time side by side.
''' </summary>
Public Class ISODateTimeEdit
    Inherits FlowLayoutPanel

    Public ReadOnly dtDate As New NNM.ISODateEdit
    Public ReadOnly tmTime As New NNM.ISOTimeEdit

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        dtDate.Width = 80
        tmTime.Width = 50
        SetTimeFormat(tmTime)
        Me.Controls.Add(dtDate)
        Me.Controls.Add(tmTime)
    End Sub

    ''' <summary>
    ''' The time format and mask the designers give their time boxes (HH:mm, hours 0-2 then a digit, minutes 0-5
    ''' then a digit).
    ''' </summary>
    Public Shared Sub SetTimeFormat(ByVal tm As NNM.ISOTimeEdit)
        tm.CustomFormat = "HH:mm"
        tm.DateTimeInput = False
        tm.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tm.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tm.DisplayFormat.NullText = "__:__"
        tm.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tm.EditFormat.NullText = "__:__"
        tm.EditMask = "Z0:M0"
        tm.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        tm.EmptyAsNull = True
        tm.NullText = "__:__"
    End Sub

End Class
