Namespace HL7

    ''' <summary>
    ''' This delegate type is used when an interface self-terminates
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub ShutdownInterfaceProcess()

    Public Module HL7Enumerations

        ''' <summary>
        ''' The Guid attributes fix each enum's COM identity. Here dirInbound is 0 and dirOutbound
        ''' is 1.
        ''' </summary>
        <System.Runtime.InteropServices.Guid("8490F2C6-EBA5-458a-8526-B82BCFECA0C4")> Public Enum TransactionDirectionEnum
            dirInbound = 0
            dirOutbound
        End Enum

        ''' <summary>
        ''' Values are explicit, so members can be reordered without changing their numbers.
        ''' </summary>
        <System.Runtime.InteropServices.Guid("59BAD986-E53A-482f-B189-2CAD55888170")> Public Enum TransmissionTypeEnum
            Unknown = 0
            Admission = 1
            Lab = 2
            BirthData = 3
            Note = 4
            Immunization = 5
            Problem = 6
            Billing = 7
            Monitor = 8
            DailyData = 9
            TPN = 10
        End Enum

        ''' <summary>
        ''' Numbers are implicit: traSuccess is 0 and traPurged is 7. A member inserted mid-list
        ''' renumbers every later one.
        ''' </summary>
        <System.Runtime.InteropServices.Guid("4CFB05E1-39EB-4474-BF91-C1329741A22F")> Public Enum TransactionStatusEnum
            traSuccess = 0
            traFail
            traIgnore
            traResubmitting
            traResubmitted
            traDeleted
            traUnprocessed
            traPurged
        End Enum

        <System.Runtime.InteropServices.Guid("90321E69-42B5-45e8-A163-B370A6FBD12B")> Public Enum ResponseType
            ApplicationAccept = 0
            ApplicationReject
            ApplicationError
        End Enum

        'Shading of the Reviewed column in the GUI will come from this
        <System.Runtime.InteropServices.Guid("09EEA298-0E6A-4788-BD4F-73AA5F38B257")> Public Enum ReviewedEnum
            revNull = 0
            revPending
            revTransferred
            revDeleted
            revSkipped
            revTransPending
        End Enum

        ''' <summary>
        ''' This enumeration represent permissible values used in column Status, a defined data field 
        ''' in the HL7Outbound table.
        ''' </summary>
        ''' <remarks></remarks>
        <System.Runtime.InteropServices.Guid("93A08CD0-D677-4c48-B0D8-D24F4E357068")> Public Enum OutboundStatusEnum
            ''' <summary>
            ''' Implicit numbering from 0 ends at osDiscontinued = 18. Add new statuses at the end
            ''' so values already in the Status column keep their meaning.
            ''' </summary>
            osPending = 0
            osSubmitted
            osReadyToSubmit
            osReplaced
            osCancelled
            osTransmitterError
            osTransmitterCompleted
            osDeleteRequestTransmitted
            osDeletePending
            osUpdated
            osDeleted
            osWriteInProgress
            osSubmittedWithCorrection
            osSubmittedWithCorrectionPending
            osDeletedNeedResend
            osCancelPending
            osModifiedNotSent
            osDiscontinuePending
            osDiscontinued
        End Enum

        ''' <summary>
        ''' Enumeration for type of TCP/IP receber to invoke
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ReceiverTcpListnerType
            ADTLabs = 0
            BirthData = 1
            Monitors = 2
            Daily = 3
        End Enum

        ''' <summary>
        ''' Enumeration for type of return code mode for transmission
        ''' </summary>
        ''' <remarks></remarks>
        <System.Runtime.InteropServices.Guid("0A8984A2-0FBA-4512-A6F1-87A50FB34BD6")> Public Enum ResponseMode
            SimpleByte = 0
            HL7 = 1
        End Enum

        ''' <summary>
        ''' There are no explicit values: NewOrder is 0 and AlreadySent is 4.
        ''' </summary>
        Public Enum TPNStatusEnum
            NewOrder
            ModifiedOrder
            DiscontinuedOrder
            CancelledOrder
            AlreadySent
        End Enum

        ''' <summary>
        ''' Numbering differs from TransactionDirectionEnum: dirInbound is 1 here but 0 there, so
        ''' never cast one to the other.
        ''' </summary>
        <System.Runtime.InteropServices.Guid("1D28019B-EA52-445e-8DC1-1FCA5BF3B745")> Public Enum MapDirection
            dirNull = 0
            dirInbound
            dirOutbound
            dirBoth
        End Enum

        ''' <summary>Log levels of receiver and transmitter entries: an entry is written when the logger's LoggingLevel is at least this.</summary>
        Public Enum Logging
            [Error] = 2
            Serial = 3
            Full = 4
        End Enum

        ''' <summary>Log levels of message log entries about the business rules.</summary>
        Public Enum BusinessSeverity
            [Error] = 2
            Warning = 4
        End Enum

        ''' <summary>Log levels of message log entries.</summary>
        Public Enum MessagePriority
            Warning = 4
        End Enum

        ''' <summary>Longest text the NeoData columns of these types hold.</summary>
        Public Enum NDStringTypes
            NVarchar30 = 30
            NVarchar60 = 60
            NVarchar200 = 200
            NVarchar255 = 255
        End Enum
    End Module
End Namespace
