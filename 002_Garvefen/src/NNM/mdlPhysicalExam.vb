' Holds one physical exam record for an infant, built from a ModelDataSeed; mstPhysicalExam
' creates one for each row of its PhysicalExam query. The indexer's setter stores empty strings
' instead of DBNull for the exam finding columns. The audit rename map gives form labels for four
' columns whose stored names differ from them. ValidateEntryForCommit runs the base checks and
' then a fixed chain of rules, stopping at the first that fails.
Option Explicit On
Option Strict On

Imports System.Collections.Specialized


Namespace NNM
''' <summary>
''' Class that models Physical Exam Data
''' </summary>
''' <remarks></remarks>
Public Class mdlPhysicalExam
    Inherits mdlPTDataBase


#Region "Construction"

    ''' <summary>
    ''' Creates a new empty Physical Exam 
    ''' </summary>
    ''' <param name="seed"></param>
    ''' <remarks></remarks>

    Public Sub New(ByVal seed As ModelDataSeed)

        ' All field and row handling comes from the seed through the base class.
        MyBase.New(seed)

    End Sub

#End Region

#Region "Accessors"

    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As Object)


            Select Case FieldName.ToLower
                ' These are the 19 exam finding columns. A DBNull assigned to any of them is
                ' stored as String.Empty, while every other column keeps the value as given.
                Case "head", "eyes", "ears", "nose", "throat", "neck", "chest", "heart", "abdomen", "genitalia", "hips", "anus", "extremities", "skin", "tone", "cry", "suck", "moro", "grasp"
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value      ' Assign the value
            End Select

        End Set
    End Property

    Public Overrides ReadOnly Property AuditRenamedColumns() As StringDictionary
        Get
            ' A new dictionary is built on every read. StringDictionary keys are case-insensitive,
            ' so "Tone" also maps to "Back/Spine".
            Dim NNCD As New StringDictionary
            NNCD.Add("tone", "Back/Spine")
            NNCD.Add("cry", "Tone/Activity")
            NNCD.Add("moro", "Reflexes")
            NNCD.Add("grasp", "General")

            Return NNCD

        End Get
    End Property

#End Region

#Region "Validation"
    ''' <summary>
    ''' Validate the data is entered correctly
    ''' </summary>
    ''' <returns>True if data is valid, otherwise false.</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        ' Invoke the base class validation logic
        If Not MyBase.ValidateEntryForCommit() Then Return False


        ' Call the user-defined validation functions specified in the control definition.

        If Not Me.Validate_FieldIsRequired("DataDate", "Exam Date") Then
            Return False
        ElseIf Not Me.Validate_FieldIsRequired("DataTime", "Exam Time") Then
            Return False

            ' handled missed pdx of that day...
        ElseIf GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Connection) Then
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Err.FieldName = "DataDate"
            Return False

        ElseIf GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
            Err.FieldName = "DataDate"
            Return False

        ElseIf (Me.IsNewAndUncommited OrElse Me.IsInterfaceMode) AndAlso GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
            SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
            Return False

        ElseIf Not Me.Validate_FieldsAreUnique("An entry already exists for this date and time.", _
                                                {"OrgID", "PatientID", "AdmitID", "DataDate", "DataTime"}) Then

            Return False

        ElseIf DbStr(Me("PerformedByStaffID")) = "" Then
            SetError("Performed By Staff ID cannot be found.")
            Return False

        ElseIf Not Me.Validate_FieldCodeIsActive("PerformedByStaffID", "MedicalStaff", "MedicalStaffID", _
                                           "MedicalStaffID", "Performed By Staff ID", "") Then
            Return False

        Else
            Return True
        End If

    End Function

#End Region

End Class
End Namespace
