''' <summary>
''' Gestational age typed as weeks and days in one box (as NNMMisc.GAStringToWeeks reads it), with its basis.
''' </summary>
Public Class ISOGestationAge
    Inherits FlowLayoutPanel

    Public ReadOnly txtGestAge As New ISOTextBox
    Public ReadOnly cmbBasis As New NNM.ISOComboBox

    Public Sub New()
        MyBase.New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = False
        Me.Margin = New Padding(0)
        For Each t As String In New String() {"LMP", "Ultrasound", "OB Exam", "Neo Exam", "Not Yet Specified"}
            cmbBasis.Items.Add(t)
        Next
        cmbBasis.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        txtGestAge.Width = 50
        cmbBasis.Width = 118
        Me.Controls.Add(txtGestAge)
        Me.Controls.Add(New Label With {.Text = "Basis", .AutoSize = True, .Margin = New Padding(2, 4, 2, 0)})
        Me.Controls.Add(cmbBasis)
    End Sub

    ''' <summary>
    ''' The weeks typed, or -1 when the box is empty or not a valid age.
    ''' </summary>
    Public ReadOnly Property ValueWeeks() As Integer
        Get
            Dim weeks, days As Integer
            If Not ParseAge(weeks, days) Then Return -1
            Return weeks
        End Get
    End Property

    ''' <summary>
    ''' The days typed, or -1 when the box is empty or not a valid age.
    ''' </summary>
    Public ReadOnly Property ValueDays() As Integer
        Get
            Dim weeks, days As Integer
            If Not ParseAge(weeks, days) Then Return -1
            Return days
        End Get
    End Property

    Private Function ParseAge(ByRef Weeks As Integer, ByRef Days As Integer) As Boolean
        If String.IsNullOrEmpty(txtGestAge.Text) Then Return False
        Dim errMsg As String = Nothing
        Try
            Return NNM.GAStringToWeeks(txtGestAge.Text, Weeks, Days, errMsg)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
