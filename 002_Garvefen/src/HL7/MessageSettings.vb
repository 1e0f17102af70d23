Namespace HL7

    ''' <summary>
    ''' The settings an HL7Message reads while it parses or builds a message, taken from the receiver
    ''' or transmitter that owns it when the owner creates it. The transmitter copies later changes of
    ''' UseSingleOBX, OBXSeparator, AssigningAuthority and BillingProceduresIn25 into it; the receiver's
    ''' GarvefenNicuDepartments is kept here only.
    ''' </summary>
    <Serializable()> _
    Public Class MessageSettings

        ''' <summary>
        ''' Both constructors set this to their owner, so it holds either an HL7Receiver or an
        ''' HL7Transmitter behind the IHL7Interface type.
        ''' </summary>
        Public Property CurrentHL7Interface As IHL7Interface
        ''' <summary>
        ''' Stays False until a constructor finishes. Each of the two constructors sets it True as
        ''' its last step, after every other value it copies.
        ''' </summary>
        Public Property ValuesHaveBeenSet As Boolean
        ''' <summary>
        ''' Chr(11) before a message and Chr(28) followed by Chr(13) after it are the usual MLLP
        ''' block characters around an HL7 message. Both constructors overwrite these initial
        ''' values, and SegmentSeparator's, with the owner's values.
        ''' </summary>
        Public Property StartBlockChar As String = Chr(11)
        Public Property EndBlockChar As String = Chr(28) & Chr(13)
        Public Property SegmentSeparator As String = vbCr
        ''' <summary>
        ''' The receiver constructor fills this from ResponseHL7Version and the transmitter
        ''' constructor from HL7Version.
        ''' </summary>
        Public Property HL7Version As String = ""
        Public Property ProcessingIDs As String = ""
        ''' <summary>
        ''' Only the receiver constructor sets the validation flags, the department lists,
        ''' AppendRoomToDeptFilter and the two ORUBirthInfo values. An instance built from a
        ''' transmitter keeps False and "" for them.
        ''' </summary>
        Public Property ValidateProcessingIDs As Boolean
        Public Property ValidateDepartmentADT As Boolean
        Public Property ValidateDepartmentORU As Boolean
        Public Property ValidateDepartmentMonitors As Boolean
        Public Property ValidateDepartmentDaily As Boolean
        Public Property ADTDepartments As String = ""
        Public Property ORUDepartments As String = ""
        Public Property MonitorDepartments As String = ""
        Public Property DailyDepartments As String = ""
        Public Property AppendRoomToDeptFilter As Boolean
        ''' <summary>
        ''' Neither constructor assigns this, so a new instance holds "" until other code sets it.
        ''' </summary>
        Public Property GarvefenNicuDepartments As String = ""
        Public Property ORUBirthInfoField As String = ""
        Public Property ORUBirthInfoCodes As String = ""
        ''' <summary>
        ''' Only the transmitter constructor sets the values from here through Overfill. An instance
        ''' built from a receiver keeps False, "" and 0 for them.
        ''' </summary>
        Public Property UseNumericMessageControlID As Boolean
        Public Property AssigningAuthority As String = ""
        Public Property UseSingleOBX As Boolean
        Public Property OBXSeparator As String = ""
        Public Property BillingProceduresIn25 As Boolean
        Public Property TPNOrderStartTime As String = ""
        Public Property FacilityID As String = ""
        Public Property Overfill As Integer

        Public Sub New(ByVal receiver As HL7Receiver)
            CurrentHL7Interface = receiver
            ' receiver must not be Nothing. The assignment above accepts Nothing, but this line
            ' reads from it and would raise a NullReferenceException.
            StartBlockChar = receiver.StartBlockChar
            EndBlockChar = receiver.EndBlockChar
            SegmentSeparator = receiver.SegmentSeparator
            HL7Version = receiver.ResponseHL7Version
            ProcessingIDs = receiver.ProcessingID.ToString
            ValidateProcessingIDs = receiver.ValidateProcessingID
            ValidateDepartmentADT = receiver.ValidateDepartmentsADT
            ValidateDepartmentORU = receiver.ValidateDepartmentsORU
            ValidateDepartmentMonitors = receiver.ValidateDepartmentsMonitors
            ValidateDepartmentDaily = receiver.ValidateDepartmentsDailyData
            ' If(x, "") returns x unless it is Nothing, so after the receiver constructor these
            ' strings are never Nothing, even when the receiver's own value is.
            ADTDepartments = If(receiver.AcceptedDepartmentsADT, "")
            ORUDepartments = If(receiver.AcceptedDeaprtmentsORU, "")
            MonitorDepartments = If(receiver.AcceptedDepartmentsMonitors, "")
            DailyDepartments = If(receiver.AcceptedDepartmentsDailyData, "")
            AppendRoomToDeptFilter = receiver.AppendRoomToDeptFilter
            ORUBirthInfoField = If(receiver.ORUBirthInfoField, "")
            ORUBirthInfoCodes = If(receiver.ORUBirthInfoCodes, "")
            ValuesHaveBeenSet = True
        End Sub

        Public Sub New(ByVal transmitter As HL7Transmitter)
            CurrentHL7Interface = transmitter
            StartBlockChar = transmitter.StartBlockChar
            EndBlockChar = transmitter.EndBlockChar
            SegmentSeparator = transmitter.SegmentSeparator
            HL7Version = transmitter.HL7Version
            ProcessingIDs = transmitter.ProcessingID.ToString
            UseNumericMessageControlID = transmitter.UseNumericMessageControlID
            ' These are copied without the If(x, "") guard the receiver constructor uses, so a
            ' Nothing on the transmitter replaces the "" initial value with Nothing.
            AssigningAuthority = transmitter.AssigningAuthority
            UseSingleOBX = transmitter.UseSingleOBX
            OBXSeparator = transmitter.OBXSeparator
            BillingProceduresIn25 = transmitter.BillingProceduresIn25
            TPNOrderStartTime = transmitter.TPNOrderStartTime
            FacilityID = transmitter.FacilityID
            Overfill = transmitter.OverFill
            ValuesHaveBeenSet = True
        End Sub

    End Class

End Namespace
