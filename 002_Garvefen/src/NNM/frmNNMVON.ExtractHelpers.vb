Imports System.Security

Namespace NNM
Partial Friend Class frmNNMVON
    Inherits frmNNMBase

    Dim TotalNumberOfAdmissions As Integer
    Dim AdmissionDates() As Date
    Dim DischargeDates() As Date
    Dim AdmissionTimes() As Date
    Dim DischargeTimes() As Date


#Region "Private Functions / Methods"
    'this new Where Happend in case anything below falls into the local list of von variables but not the actually saved
    Private Function WhereHappened(ByVal VonFieldName As String, StartDateTime As Date, EndDateTime As Date, ByVal CurrentValue As Integer, ByVal DischargeType As String, ByVal Inborn As Boolean) As Integer
        ' Returns 1 when the event falls within an admission and 9 when it does not. For cases
        ' other than pihwfo it returns 0 when CurrentValue is already 9 or when there are no
        ' admissions.
        Dim VonEndLocationReturn As Integer = 0
        Dim i As Integer
        Dim EarliestDischargeDateTime As Date = Date.MinValue

        Dim AdmitDateTime As Date = Date.MinValue
        Dim DischargeDateTime As Date = Date.MaxValue

        Select Case VonFieldName.ToLower
            Case "pihwfo"

                With Me
                    ' Admission arrays are read from index 1 to TotalNumberOfAdmissions, so
                    ' element 0 is never used here.
                    For i = 1 To .TotalNumberOfAdmissions
                        AdmitDateTime = GenericADO.DbDateTimeCombine(.AdmissionDates(i), .AdmissionTimes(i))
                        DischargeDateTime = GenericADO.DbDateTimeCombine(.DischargeDates(i), .DischargeTimes(i))
                        ' A discharge that combines to Date.MinValue counts as not yet discharged,
                        ' so the stay is treated as open-ended.
                        If DischargeDateTime = (EarliestDischargeDateTime) Then
                            DischargeDateTime = (DateTime.MaxValue)
                        End If
                        ' For pihwfo, the first admission that holds the start time gives 1, and
                        ' the end time is ignored.
                        If Inborn = True Then
                            If StartDateTime >= AdmitDateTime AndAlso _
                            StartDateTime <= DischargeDateTime Then
                                VonEndLocationReturn = 1
                                Exit For
                            End If
                        Else 'outborn
                            ' Outborns only count from 4 hours after admission. Admitted at 10:00,
                            ' a start at 13:59 is outside and a start at 14:00 is inside.
                            If StartDateTime >= AdmitDateTime.AddHours(4) AndAlso _
                            StartDateTime <= DischargeDateTime Then
                                VonEndLocationReturn = 1
                                Exit For
                            End If
                        End If
                    Next

                    ' With no admissions, or none holding the start time, pihwfo always ends as 9.
                    If VonEndLocationReturn <> 1 Then
                        VonEndLocationReturn = 9 'add this to cover not in confines of admit dates given
                    End If

                End With
            Case "giperfwo", "necwo", "pntxwo", "cnegwo", "fungalwo"
                'override cases ·  Any other disposition times that occur on the same day as a readmission are not entered
                'Any PSM episodes or interventions occurring after discharge from hospital are not required

                With Me
                    ' A value already set to 9 is kept: the loop is skipped and 0 is returned.
                    If CurrentValue <> 9 Then

                        ' The first admission that rules the event out returns 9 at once.
                        ' Otherwise the last admission checked leaves 1.
                        For i = 1 To .TotalNumberOfAdmissions
                            AdmitDateTime = GenericADO.DbDateTimeCombine(.AdmissionDates(i), .AdmissionTimes(i))
                            DischargeDateTime = GenericADO.DbDateTimeCombine(.DischargeDates(i), .DischargeTimes(i))
                            If DischargeDateTime = (EarliestDischargeDateTime) Then
                                DischargeDateTime = (DateTime.MaxValue)
                            End If

                            If Inborn = True Then
                                'don't allow anything to be start or end before my birthday
                                If StartDateTime < AdmitDateTime AndAlso _
                               EndDateTime <= AdmitDateTime Then
                                    VonEndLocationReturn = 9
                                    Exit For
                                End If
                                'don't allow ANYTHING to start or end at ANY TIME after my dc
                                If StartDateTime > DischargeDateTime AndAlso _
                                    EndDateTime >= DischargeDateTime Then
                                    VonEndLocationReturn = 9
                                    Exit For
                                End If
                            Else
                                'This is an outborn, allow "Changes" made up to and including 4 hours from my birth
                                If StartDateTime < AdmitDateTime.AddHours(4) AndAlso _
                                            EndDateTime <= AdmitDateTime.AddHours(4) Then
                                    VonEndLocationReturn = 9
                                    Exit For
                                End If
                            End If

                            'don't allow ANYTHING to start or end at ANY TIME after my dc
                            If StartDateTime > DischargeDateTime AndAlso _
                               EndDateTime >= DischargeDateTime Then
                                VonEndLocationReturn = 9
                                Exit For
                            End If

                            ' Later admissions can still overwrite this with 9.
                            VonEndLocationReturn = 1 'set to inconfines
                        Next
                    End If

                End With
            Case Else

                With Me
                    If CurrentValue <> 9 Then

                        ' Same checks without the 4-hour allowance; Inborn makes no difference on
                        ' this path.
                        For i = 1 To .TotalNumberOfAdmissions
                            'Check to see if current value is the discharge location because the value of the case statement should have occured in confines only
                            AdmitDateTime = GenericADO.DbDateTimeCombine(.AdmissionDates(i), .AdmissionTimes(i))
                            DischargeDateTime = GenericADO.DbDateTimeCombine(.DischargeDates(i), .DischargeTimes(i))
                            If DischargeDateTime = (EarliestDischargeDateTime) Then
                                DischargeDateTime = (DateTime.MaxValue)
                            End If
                            'don't allow anything to be start or end before my birthday
                            If StartDateTime < AdmitDateTime AndAlso _
                               EndDateTime <= AdmitDateTime Then
                                VonEndLocationReturn = 9
                                Exit For
                            End If
                            'don't allow ANYTHING to start or end at ANY TIME after my dc
                            If StartDateTime > DischargeDateTime AndAlso _
                               EndDateTime >= DischargeDateTime Then
                                VonEndLocationReturn = 9
                                Exit For
                            End If
                            VonEndLocationReturn = 1 'set to inconfines
                        Next
                    End If
                End With
        End Select
        Return VonEndLocationReturn
    End Function


    ''' <summary>
    ''' On a tie the existing EarliestDate is kept.
    ''' </summary>
    Private Function EarliestFoundDate(ByVal NewDate As Date, ByVal EarliestDate As Date) As Date

        If NewDate < EarliestDate Then
            EarliestFoundDate = NewDate
        Else
            EarliestFoundDate = EarliestDate
        End If
    End Function

    ''' <summary>
    ''' Replaces any earlier document. The root must stay the last child, because InsertField finds
    ''' it through LastChild.
    ''' </summary>
    Private Sub CreateNewVO6XMLDoc()
        VO6XMLDoc = New System.Xml.XmlDocument()
        Dim xmlDeclaration As System.Xml.XmlNode = VO6XMLDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
        VO6XMLDoc.AppendChild(xmlDeclaration)
        Dim xmlRoot As System.Xml.XmlNode = VO6XMLDoc.CreateElement("NewDataSet")
        VO6XMLDoc.AppendChild(xmlRoot)
    End Sub
    Private Sub InsertField(ByVal FName As String, ByVal Value As String, ByRef FieldList As String)
        If VO6XMLDoc Is Nothing Then CreateNewVO6XMLDoc()

        ' Every field goes under the first InfantDetails element, so one document holds one infant
        ' record.
        Dim NodesWithInfantTag As System.Xml.XmlNodeList = VO6XMLDoc.GetElementsByTagName("InfantDetails")
        Dim rootNode As System.Xml.XmlNode = Nothing
        If NodesWithInfantTag.Count = 0 Then
            rootNode = VO6XMLDoc.CreateElement("InfantDetails")
            VO6XMLDoc.LastChild.AppendChild(rootNode)
        Else
            rootNode = NodesWithInfantTag(0)
        End If


        'All field names are upper case in the database
        If FName.ToLower <> "sourceapplication" AndAlso FName.ToLower <> "sourceversion" Then
            FName = FName.ToUpper
        End If

        'Create an element using the VON field name for the tag
        Dim newElem As System.Xml.XmlElement = VO6XMLDoc.CreateElement(FName)
        If Value Is Nothing Then Value = ""
        ' Removes one enclosing single quote at each end, so "'abc'" becomes "abc".
        If Value.StartsWith("'") Then Value = Value.Remove(0, 1)
        If Value.EndsWith("'") Then Value = Value.Remove(Len(Value) - 1, 1)

        ' The literal text null, in any case, gives an empty element rather than the word.
        If Value.ToLower <> "null" Then
            newElem.InnerText = SecurityElement.Escape(Value)
        Else
            newElem.InnerText = ""
        End If


        ' Fields are never merged; calling twice with one name adds two elements.
        rootNode.AppendChild(newElem)

    End Sub

    ''' <summary>
    ''' Maps the discharge type, in any case, to a disposition code: 0 for not discharged or other
    ''' dept, 1 for home or adopt, 2 for a transfer type, 3 for died.
    ''' </summary>
    Private Function GetDischargeIndexForDisposition(DischType As String, DischDate As Date) As Integer
        Dim DischIndexForDisposotion As Integer

        If (DischType Is Nothing) OrElse (DischType.ToLower = "null") OrElse (DischType = "") Then
            'patient has not been discharged
            DischIndexForDisposotion = 0
        Else
            Select Case DischType.ToLower
                Case "home", "adopt"
                    DischIndexForDisposotion = 1
                Case "otherhosp", "othragncy", "ltcare"
                    DischIndexForDisposotion = 2
                Case "died"
                    DischIndexForDisposotion = 3
                Case "otherdept"
                    DischIndexForDisposotion = 0
                Case Else
                    ' An unknown type gives 9 only when a discharge date exists; without a date it
                    ' gives 0.
                    If DischDate = NDDateTime.NullDate Then
                        DischIndexForDisposotion = 0
                    Else
                        DischIndexForDisposotion = 9
                    End If
            End Select
        End If
        Return DischIndexForDisposotion
    End Function


#End Region

#Region "Events"

    ''' <summary>
    ''' Code to handle when the user closes the form.
    ''' </summary>
    ''' <remarks></remarks>
    Private _UserClickedXButton As Boolean
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Unload form
        If e.CloseReason = Windows.Forms.CloseReason.UserClosing And _UserClickedXButton Then
            ProcessXButton()
            ' Cleared so that a later close from another path is not taken for the X button.
            _UserClickedXButton = False
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' This function/sub captures a WM_SYSCOMMAND message to detect when the user clicks the X button.
    ''' A WM_SYSCOMMAND is sent when ANY menu button is clicked so we check the ID of the menu button.
    ''' If it is 61536, the button clicked is the X button. Then we set a flag to true.
    ''' A WM_CLOSEQUERY is sent when a form is being closed; so we check for the flag when 
    ''' this message is received and process the button click.
    ''' </summary>
    ''' <param name="m">The windows message being passed in.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'Note: the form will eventually go to e.FormClosing portion of the code in the sub Form_Unload,
        '      so you can put the Code for the X button inside the e.closereason.closingoption block there
        '      instead of putting it here; I would prefer to put it there, but it would not work when the
        '      HIPAA banner was involved for some reason. If you can get it to work there too or instead,
        '      please do.

        Const WM_SYSCOMMAND As Integer = &H112
        Const SC_CLOSE As Integer = &HF060

        '** Close button
        If m.Msg = WM_SYSCOMMAND And m.WParam.ToInt32() = SC_CLOSE Then
            ' SC_CLOSE also comes from the system menu Close and from Alt+F4, so those take this
            ' same path.
            _UserClickedXButton = True
        End If

        ' The base must still get the message, or the close would never reach Form_Closing.
        MyBase.WndProc(m)
    End Sub

#End Region

#Region "Hidden Enums"
    Private Enum EnrollOrUpdate
        enroll
        update
    End Enum
#End Region


End Class
End Namespace
