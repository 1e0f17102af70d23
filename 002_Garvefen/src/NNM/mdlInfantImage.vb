' Model for one Images row of an infant, which validates and saves it through the mdlPTDataBase
' base class. ValidateEntryForCommit checks its rules in a fixed order and stops at the first
' failure, recording the message and the field on Err. Commit then fills the common values and
' saves the row with a manually assigned ImageID.
Namespace NNM
Partial Public Class mdlInfantImage
    Inherits mdlPTDataBase

    Public Sub New(seed As ModelDataSeed, parentObject As NNMInfant)
        MyBase.New(seed)

        Me.Infant = parentObject

    End Sub

    ''' <summary>
    ''' Every field name falls through to the base class, and the Select Case only leaves room for
    ''' per-field overrides.
    ''' </summary>
    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Select Case FieldName.ToLower
                Case Else
                    Return MyBase.Field(FieldName)
            End Select
        End Get
        Set(value As Object)
            Select Case FieldName.ToLower
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("DataDate", "Image Date") Then
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("DataTime", "Image Time") Then
            Return False
        End If

        ' Date and time are stored separately and are combined before being compared with the
        ' current date-time taken through the model's connection. Err.FieldName points the form at
        ' the date control.
        If Date.Compare(NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")), NDDateTime.CurDateTime(Me.Connection)) > 0 Then
            Me.SetError("Image Date/Time cannot be in the future.")
            Me.Err.FieldName = "DataDate"
            Return False
        End If

        ' BirthDateTime is nullable, so the lifted comparison yields Nothing when the birth time
        ' is unknown, and the = True test then lets the entry pass. For example, an image at 08:00
        ' is rejected when birth was at 09:00 on the same day.
        If (NDDateTime.DateAndTime(FieldDate("DataDate"), FieldDate("DataTime")) < Infant.BirthDateTime) = True _
            Then
            Me.SetError("Image Date/Time cannot be prior to the birth date/time which is " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt)
            Me.Err.FieldName = "DataDate"
            Return False
        End If


        If Not Me.Validate_FieldIsRequired("Description", "Description") Then
            Return False
        End If

        ' The description must be unique among the patient's images within the organisation.
        If Not Me.Validate_FieldsAreUnique("Duplicate image description not allowed", {"OrgID", "Patientid", "Description"}) Then
            Return False
        End If

        Return True

    End Function

    Public Overrides Function Commit() As Boolean
        Me.SetCommonValues()
        Return Me.CommitEntryWithManualID("ImageID")
    End Function
End Class
End Namespace
