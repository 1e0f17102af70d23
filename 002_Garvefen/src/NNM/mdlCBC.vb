' Holds one entry row and decides whether it may be saved. The row's date and time are merged into
' one value. That value is checked against a time read through the connection, the infant's birth
' and, for new or interface-mode entries, the admission time. The entry must also be unique per
' admission and moment. Outside interface mode, a sum of the count fields that is not 100 needs
' the user to agree before saving.
Imports System.Windows.Forms

Namespace NNM

Public Class mdlCBC : Inherits mdlPTDataBase
    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub
    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
        Get
            ' A new dictionary is built on every read, so callers cannot change a shared instance;
            ' it maps the stored column labtext to the audit label Comments.
            Dim sdRenamed As New Collections.Specialized.StringDictionary
            sdRenamed.Add("labtext", "Comments")
            Return sdRenamed
        End Get
    End Property

    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Overrides Function ValidateEntryForCommit() As Boolean
        '' Purpose: Verify all business rules are met and sets any errors by calling setError().
        '' Returns: True if no serious errors; False if serious errors.

        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False

        ' Date and time live in separate columns, so they are merged once and the result is reused
        ' by the three range checks below.
        Dim dtResult As Date = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))

        If dtResult > GenericADO.SQLServerDateTime(Connection) Then
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If

        If dtResult < Me.Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & CType(Me.Infant.BirthDateTime, DateTime).ToStrISODateTimeFmt & ".", "DataDate")
            Return False
        End If

        ' Edits to already-saved entries outside interface mode skip the admit-time check.
        If IsNewAndUncommited OrElse IsInterfaceMode Then
            If dtResult < CType(Me.Infant.ActiveAdmission.AdmitDateTime, DateTime) Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & CType(Me.Infant.ActiveAdmission.AdmitDateTime, DateTime).ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If
        End If

        ' The last five arguments form the key; the message is reported when another row has the
        ' same values.
        If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then
            Return False
        End If

        ' The sum check runs only when one of segs, base, bands, lymphs or monos has a value, so
        ' an entry holding only meta or eosino skips it.
        If Not Me.IsInterfaceMode AndAlso Not (IsDBNull(Me("segs")) And IsDBNull(Me("base")) And IsDBNull(Me("bands")) And IsDBNull(Me("lymphs")) And IsDBNull(Me("monos"))) Then
            Dim dblSum As Double = 0

            If Not IsDBNull(Me("segs")) Then dblSum += CType(Me("segs"), Double)
            If Not IsDBNull(Me("bands")) Then dblSum += CType(Me("bands"), Double)
            If Not IsDBNull(Me("lymphs")) Then dblSum += CType(Me("lymphs"), Double)
            If Not IsDBNull(Me("monos")) Then dblSum += CType(Me("monos"), Double)
            If Not IsDBNull(Me("meta")) Then dblSum += CType(Me("meta"), Double)
            If Not IsDBNull(Me("eosino")) Then dblSum += CType(Me("eosino"), Double)
            If Not IsDBNull(Me("base")) Then dblSum += CType(Me("base"), Double)

            ' For example, segs 60, lymphs 35 and monos 4 add up to 99, so the user is asked
            ' whether to go on.
            If dblSum <> 100 Then
                ' Only a No answer cancels; Yes is the default and lets the save continue.
                If Me.InquirePrompt("The sum of segs, bands, lymphs, meta, monos, eosino, and baso does not equal 100.  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                    SetError("Save Canceled.")
                    Return False
                End If
            End If
        End If

        Return True
    End Function

End Class

End Namespace
