' Models one row of the TaskCodesForSystem table on top of mdlSetupBase and adds only the
' reminder-field consistency checks. It also supplies a small wrapper class that opens the ID
' entry dialog for a system task code. Instances come only from the two shared factories, because
' the constructor is private. One factory loads an existing row by ID and the other seeds a new
' row.
Option Explicit On

Namespace NNM

    Public Class mdlSystemTaskCode
        Inherits mdlSetupBase

#Region " Fields "
#End Region

#Region " Creation, Destruction, and Initialization "

        ''' <summary>
        ''' SQLStr quotes the ID inside the filter text. A missing row is accepted by the seed
        ''' lookup and yields Nothing instead of an error, so callers must test for Nothing.
        ''' </summary>
        Public Shared Function GetSystemTaskCode(ByVal SystemTaskCodeID As String) As mdlSystemTaskCode

            '   //create a new mdlSystemTaskCode object and fill it:
            Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("TaskCodesForSystem", _
                    "TaskCodeID = " & SQLStr(SystemTaskCodeID), Nothing)
            If IsNothing(DataSeed) = True Then
                Return Nothing
            Else
                Return New mdlSystemTaskCode(DataSeed)
            End If

        End Function

        ''' <summary>
        ''' Returns an unsaved entry built from a fresh seed for the same table.
        ''' </summary>
        Public Shared Function CreateSystemTaskCode() As mdlSystemTaskCode
            Return New mdlSystemTaskCode(ModelDataSeed.CreateEntrySeed("TaskCodesForSystem"))
        End Function

        Private Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        ''' <summary>
        ''' Adds no defaults of its own, so any defaults come from mdlSetupBase.
        ''' </summary>
        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
        End Sub
#End Region

#Region " Validation "

        Public Overrides Function ValidateEntryForCommit() As Boolean

            If MyBase.ValidateEntryForCommit() = False Then
                Return False
            End If

            'This incorporates the UI Specification Defined rule that if Flash Reminder Button checked
            'then the Flash Reminder Button Hours Before must contain a value.
            If DbBool(Me("TriggerWarning")) And IsDBNull(Me("RemindHoursBefore")) = True Then
                ' Plain And evaluates both sides; TriggerWarning true with RemindHoursBefore null
                ' fails here, while true with 24 passes both checks.
                SetError("Flash Reminder Button is checked then a value for Flash Reminders Button Hours Before must be entered.")
                Err.FieldName = "RemindHoursBefore"
                Return False
            End If

            'This incorporates the UI Specification Defined rule that if Flash Reminder Button unchecked
            'then the Flash Reminder Button Hours Before must be blank.
            If DbBool(Me("TriggerWarning")) = False And IsDBNull(Me("RemindHoursBefore")) = False Then
                ' Together with the check above, only checked-with-hours or unchecked-with-null is
                ' allowed; unchecked with 24 hours fails here and the error points at
                ' TriggerWarning.
                SetError("If a value for Flash Reminders Button Hours Before is entered then the Flash Reminder Button must be checked.")
                Err.FieldName = "TriggerWarning"
                Return False
            End If

            Return True
        End Function

        Public Overrides Function ValidateEntryForDelete() As Boolean

            If MyBase.ValidateEntryForDelete() = False Then
                Return False
            End If

            Return True

        End Function

#End Region

#Region " Committal "
        Public Overrides Function Commit() As Boolean
            Return MyBase.Commit()
        End Function

#End Region

    End Class

    Public Class wrapSystemTaskCodeEnterID

        Public Sub New()

        End Sub

        Public Sub ShowFrm()
            ' Any exception from the modal dialog is reported through GenericErrorPrompt and not
            ' rethrown to the caller.
            Try
                FormWrapperOnly.modFormWrapper.ShowDialog(New frmSystemTaskCodeEnterID())
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub

    End Class

End Namespace
