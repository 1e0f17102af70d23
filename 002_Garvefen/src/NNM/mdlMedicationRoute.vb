Namespace NNM
''' <summary>
''' Setup record for one medication route, found by its code; only built through the shared
''' functions below.
''' </summary>
Public Class mdlMedicationRoute
    Inherits mdlSetupBaseWithClassifiers


    '----------------------------------------------------------------------------------------------------------------------------
    '    OTHER SHARED FUNCTIONS (for grabbing, createing this object, or other specially related classes)
    '----------------------------------------------------------------------------------------------------------------------------

    ' Be sure to change the name of the class in the Shared functions here 
    Public Shared Function GetMedicationRoute(MedicationRouteCodeID As String) As mdlMedicationRoute

        '-- grad our data source from the datadesign engine
        '-- Also, thanks to codesmith templates, all you have to do is change the table name in the GetEntrySeedWhere... func below
        Dim m_DataSeed As ModelDataSeed
        ' Looks up by route code, and a missing row is not an error here.
        m_DataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MedicationRoutes", "MedicationRouteCode = " & GenericADO.SQLStr(MedicationRouteCodeID), Nothing)

        ' No matching route gives Nothing, so callers must check before use.
        If IsNothing(m_DataSeed) Then Return Nothing

        Return New mdlMedicationRoute(m_DataSeed)
    End Function

    ''' <summary>
    ''' Makes a new, unsaved route from a fresh seed for the MedicationRoutes table.
    ''' </summary>
    Public Shared Function CreateMedicationRoute() As mdlMedicationRoute

        '-- grad our data source from the datadesign engine
        '-- Also, thanks to codesmith templates, all you have to do is change the table name in the GetEntrySeedWhere... func below
        Return New mdlMedicationRoute(ModelDataSeed.CreateEntrySeed("MedicationRoutes"))
    End Function


    '----------------------------------------------------------------------------------------------------------------------------
    '    OVERRIDABLE FUNCTIONS (things you need to do to customize this object
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub New(DataSeed As ModelDataSeed)
        ' Private, so instances only come from GetMedicationRoute or CreateMedicationRoute.
        MyBase.New(DataSeed)
    End Sub
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

        'HERE before leaving be sure to maintain any default initialization you want
        '----------------------------------------------------------------------------------------------
    End Sub


    ''' <summary>
    ''' Checks run in order and stop at the first failure, so only one error is reported per save.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        '0) start by doing the base functions validation
        '
        If Not MyBase.ValidateEntryForCommit Then Return False


        '1)HERE at the end of the base functions validation, we validate all fields that need validated

        ' NOTE: feel free to make add calls to this function:      Validate_FieldIsUnique(PropertyName, FriendlyCaption) 
        '  (see frmBase.vb for more commands, :    Validate_FieldIsSelected,  Validate_FieldIsRequired,  Validate_FieldIsUnique)
        If Not Validate_FieldIsRequired("MedicationRouteCode", "MedicationRoute ID") Then Return False
        ' Uniqueness is checked only after the code is known to be present.
        If Not Validate_FieldIsUnique("MedicationRoute", "MedicationRouteCode", "Medication Route ID") Then Return False

        ' The code is built into SQL text by the lookup and delete check, so a quote is refused at
        ' save instead.
        If CStr(Me("MedicationRouteCode")).Contains("'") Then
            SetError("Medication Route Code ID cannot contain the single quote (') character.")
            ' Points the error at the code field.
            Err.FieldName = "MedicationRouteCode"
            Return False
        End If


        ' Description is held to the same rules as the code: present and unique.
        If Not Validate_FieldIsRequired("Description", "Description") Then Return False
        If Not Validate_FieldIsUnique("Medication Route", "Description", "Description") Then Return False


        '----------------------------------------------------------------------------------------------
        'return true since we passed all validations
        '
        Return True
    End Function

    '-------------------------------------------------------------------------------------------------
    ' Please be sure to override this function and check to see if base func fails, and also put in
    ' any additional validation checks (in particular for child entries below this one
    '
    ' ADDITIONALLY: 
    ' 1)if field is unremoveable then be sure to override it and return false 
    ' 2)if this item is part of a list of items, verify that the list is >1, else return false
    '-------------------------------------------------------------------------------------------------
    Public Overrides Function ValidateEntryForDelete() As Boolean

        '0) start by doing the base functions validation
        '
        If Not MyBase.ValidateEntryForDelete Then Return False

        '1)HERE at the end of the base functions validation, do any special validation for delete
        'Where I call associated table, or give it's name here and allow users to follow links back if necessary
        '      Otherwise give the ValidatedName which is just a string which will be displayed as an error message to user
        '
        If Not Validate_EntryIsNotInUse("Medication Orders", "Select TOP 1 MedicationRouteID from InfantMedications where MedicationRouteID  = " & GenericADO.SQLStr(Me.FieldStr("MedicationRouteCode"))) Then
            ' Any one order using this route blocks the delete; TOP 1 stops at the first match.
            Return False
        End If

        '----------------------------------------------------------------------------------------------
        'return true since we passed all validations
        '
        Return True
    End Function 'ValidateEntryForDelete
End Class
End Namespace
