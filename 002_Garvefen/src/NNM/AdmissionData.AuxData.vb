' Holds two helper classes nested in AdmissionData. The first, mdlDischargeInformation, is a
' discharge-information record tied to its parent admission: the constructor stores the parent,
' ValidateEntryForCommit runs a chain of checks that stops at the first failure, and
' SetDefaultValues fills its yes/no fields with False. The second, AuxilaryDataObj, implements
' IIsoDataObject with no table behind it. Every typed accessor reads or writes one in-memory
' dictionary through the default Field property. AcceptChanges copies that dictionary into a
' second one, and the Original* properties read from the copy.
Imports Garvefen.NNM


Namespace NNM
Partial Public Class AdmissionData
    Implements Global.Garvefen.IAdmit

    Public Class mdlDischargeInformation
        Inherits mdlPTDataBase
        ''' <summary>
        ''' The parent admission; validation reads its AdmitDate, OrgID and AdmitID.
        ''' </summary>
        Private Property AdmitData As AdmissionData

        Public Sub New(ByVal seed As ModelDataSeed, ByVal parentObject As AdmissionData)
            MyBase.New(seed)
            Me.AdmitData = parentObject
            ' Infant is read from the parent once, when the record is constructed.
            Me.Infant = AdmitData.Infant
        End Sub

        ''' <summary>
        ''' The base check runs first. Each later check that fails sets an error message and
        ''' Err.FieldName, then returns False, so only the first problem is reported.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit() Then Return False

            ' Only this check passes an extra clause, limiting matching MedicalStaff rows to
            ' StaffCategory 'N'. The two checks below pass an empty string.
            If Not Validate_FieldCodeIsActive("NurseIDforRNcontact", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Registered Nurse Contact", "And StaffCategory = 'N'") Then Return False
            If Not Validate_FieldCodeIsActive("LHNAgencyID", "OtherAgencies", "OtherAgencyID", "Name", "LHN Agency", "") Then Return False
            If Not Validate_FieldCodeIsActive("AltContactRelationshipID", "OtherIndividuals", "OtherIndividualID", "Description", "Contact Relationship", "") Then Return False

            ' LCase makes the match case-insensitive, so "Open" and "CLOSED" pass. The empty case
            ' lets the field be left blank.
            Select Case LCase(GenericADO.DbStr(Me("AdoptionType")))
                Case "open", "closed", ""
                Case Else
                    SetError("Adoption type invalid.")
                    Err.FieldName = "AdoptionType"
                    Return False
            End Select

            ' A null estimated date skips the check. Only a strictly earlier date fails: a date
            ' equal to AdmitDate passes, while one a day before it fails.
            If Not IsDBNull(Me("EstimatedDischargeDate")) Then
                If GenericADO.DbDate(Me("EstimatedDischargeDate")) < AdmitData.AdmitDate Then
                    SetError("Estimated discharge date cannot be earlier than admit date.")
                    Err.FieldName = "EstimatedDischargeDate"
                    Return False
                End If
            End If

            '## Sorry, sometime that concurrency falls through to here.
            If IsNewAndUncommited Then
                ' A record with this key already exists
                If Not ICLADO.ExecScalar("Select AdmitID from DischargeInformation " &
                                         " where OrgID = " & GenericADO.SQLStr(AdmitData.OrgID) &
                                         " and AdmitID = " & GenericADO.SQLInt(AdmitData.AdmitID), Nothing, False) Is Nothing Then
                    ' The query above looks for a DischargeInformation row with the same OrgID and
                    ' AdmitID. Any result other than Nothing means one was saved after this new
                    ' record was opened, so the insert is refused.
                    SetError("Someone else has already added the other discharge information.  Reopen this screen to see the current information.")
                    Err.FieldName = "NurseIDforRNcontact"
                    ' Marks this failure as a concurrency conflict rather than an ordinary entry
                    ' error.
                    Err.ConcurrencyProblem = True
                    Return False
                End If
            End If

            Return True
        End Function

        '####################### required override function
        Protected Overrides Sub SetDefaultValues()
            ' Base defaults are applied first, then the feeding and adoption flags start as False
            ' instead of being left empty.
            MyBase.SetDefaultValues()
            Me("BottleFeed") = False
            Me("BreastFeed") = False
            Me("TubeFeed") = False
            Me("AdoptionInfoPublishPermitted") = False
            Me("FamilyInformedOfLHN") = False
            Me("PlacedForAdoption") = False
        End Sub

        '####################### required override function
        Public Overrides Function ValidateEntryForDelete() As Boolean
            ' Discharge information adds no delete rules of its own beyond the base class.
            Return MyBase.ValidateEntryForDelete()
        End Function

    End Class
    '-----------------------------------------------------------------------------

    '''#############################################################################
    ''' <summary>
    ''' An object used to represent data, properties and methods not surrounded
    ''' by an actual database table.  The properties and methods exposed by
    ''' this object are either derived on the fly or held in lightweight memory
    ''' variables.
    ''' </summary>
    ''' <remarks></remarks>
    '''#############################################################################
    Public Class AuxilaryDataObj
        Implements Global.Garvefen.IIsoDataObject


        ''' <summary>
        ''' Current field values, keyed by name using the default case-sensitive string comparer.
        ''' </summary>
        Private _fields As New Dictionary(Of String, Object)
        ''' <summary>
        ''' Snapshot taken by the last AcceptChanges call; it stays empty until that is first
        ''' called.
        ''' </summary>
        Private _orgFields As New Dictionary(Of String, Object)

        Public Property IsNewAndUncommited As Boolean Implements IIsoDataObject.IsNewAndUncommited

        Public Property TableName As String Implements IIsoDataObject.TableName

        Public ReadOnly Property FieldMaxLen(FieldName As String) As Integer Implements IIsoDataObject.FieldMaxLen
            Get
                ' There is no schema behind this object, so no maximum length can be reported.
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property FieldExists(FieldName As String) As Boolean Implements IIsoDataObject.FieldExists
            Get
                ' True only for names that have been assigned at least once.
                Return _fields.ContainsKey(FieldName)
            End Get
        End Property

        Default Public Property Field(ByVal FieldName As String) As Object Implements IIsoDataObject.Field
            Get
                ' Reading a name that was never assigned throws KeyNotFoundException. The setter
                ' adds a new name or overwrites an existing one.
                Return _fields(FieldName)
            End Get
            Set(value As Object)
                _fields(FieldName) = value
            End Set
        End Property

        ''' <summary>
        ''' Alternative name for the default property; both read and write the same dictionary.
        ''' </summary>
        Public Property Item(ByVal FieldName As String) As Object
            Get
                Return Me(FieldName)
            End Get
            Set(value As Object)
                Me(FieldName) = value
            End Set
        End Property

        Public Property FieldStr(ByVal FieldName As String) As String Implements IIsoDataObject.FieldStr
            Get
                ' Typed getters convert the stored object through GenericADO, while typed setters
                ' store the value as given.
                Return GenericADO.DbStr(Me(FieldName))
            End Get
            Set(ByVal value As String)
                Me(FieldName) = value
            End Set
        End Property

        Public Property FieldBool(ByVal FieldName As String) As Boolean Implements IIsoDataObject.FieldBool
            Get
                Return GenericADO.DbBool(Me(FieldName))
            End Get
            Set(ByVal value As Boolean)
                Me(FieldName) = value
            End Set
        End Property

        Public ReadOnly Property FieldIsNull(FieldName As String) As Boolean Implements IIsoDataObject.FieldIsNull
            Get
                ' Goes through the default property, so an unassigned name throws here rather than
                ' returning False.
                Return IsDBNull(Me(FieldName))
            End Get
        End Property

        Public Property FieldDate(FieldName As String) As Date Implements IIsoDataObject.FieldDate
            Get
                Return GenericADO.DbDate(Me(FieldName))
            End Get
            Set(value As Date)
                Me(FieldName) = value
            End Set
        End Property

        Public Property FieldDouble(FieldName As String) As Double Implements IIsoDataObject.FieldDouble
            Get
                Return GenericADO.DbDbl(Me(FieldName))
            End Get
            Set(value As Double)
                Me(FieldName) = value
            End Set
        End Property

        Public Property FieldInt(FieldName As String) As Integer Implements IIsoDataObject.FieldInt
            Get
                Return GenericADO.DbInt(Me(FieldName))
            End Get
            Set(ByVal value As Integer)
                Me(FieldName) = value
            End Set
        End Property

        Public ReadOnly Property OriginalField(ByVal FieldName As String) As Object
            Get
                ' Unlike Field, an unknown name yields Nothing instead of throwing, so the
                ' Original* accessors work before AcceptChanges has run.
                If Not _orgFields.ContainsKey(FieldName) Then Return Nothing
                Return _orgFields(FieldName)
            End Get
        End Property

        Public ReadOnly Property OriginalFieldStr(FieldName As String) As String
            Get
                Return GenericADO.DbStr(Me.OriginalField(FieldName))
            End Get
        End Property

        Public ReadOnly Property OriginalFieldBool(FieldName As String) As Boolean
            Get
                Return GenericADO.DbBool(Me.OriginalField(FieldName))
            End Get
        End Property

        Public ReadOnly Property OriginalFieldIsNull(FieldName As String) As Boolean
            Get
                ' A name missing from the snapshot gives Nothing, and IsDBNull(Nothing) is False,
                ' so only an explicitly stored DBNull reports True.
                Return IsDBNull(Me.OriginalField(FieldName))
            End Get
        End Property

        Public ReadOnly Property OriginalFieldDate(FieldName As String) As Date
            Get
                Return GenericADO.DbDate(Me.OriginalField(FieldName))
            End Get
        End Property

        Public ReadOnly Property OriginalFieldDouble(FieldName As String) As Double
            Get
                Return GenericADO.DbDbl(Me.OriginalField(FieldName))
            End Get
        End Property

        Public ReadOnly Property OriginalFieldInt(FieldName As String) As Integer
            Get
                Return GenericADO.DbInt(Me.OriginalField(FieldName))
            End Get
        End Property

        Public Sub AcceptChanges()
            ' Clearing first makes the snapshot mirror _fields exactly, so a name removed since
            ' the last call does not linger. For example, setting "A" to 1, calling AcceptChanges,
            ' then setting "A" to 2 gives FieldInt 2 and OriginalFieldInt 1.
            _orgFields.Clear()
            For Each kvp As KeyValuePair(Of String, Object) In _fields
                _orgFields.Add(kvp.Key, kvp.Value)
            Next
        End Sub

    End Class
    '-----------------------------------------------------------------------------
End Class

End Namespace
