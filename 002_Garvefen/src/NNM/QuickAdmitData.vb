' QuickAdmitData merges an infant record, its active admission, auxiliary admission data and two
' flowsheet models into one composite data object. Each field is addressed by a
' "TableName.ColumnName" key. Field splits the key, finds the child model through the default
' ModelForTable property, and hands the column to that child; every typed accessor goes through
' Field. Both constructors run Initialize first, because every lookup reads the child fields that
' Initialize sets. Shared helpers work out pregnancy dates on a 280-day term.
Imports Garvefen.NNM.APGARScore

Namespace NNM
Public Class QuickAdmitData
    Implements modADTInterface.IInterfaceDataObject


#Region "Code to implement IDataObject interface (combine all child DataObjects into one 'composite' object"
    ''' <summary>
    ''' Flowsheet models that Initialize builds from the "NrsVitals1" and "NrsAssessments" grid
    ''' definitions, each seeded from the infant.
    ''' </summary>
    Private _vitals1 As Flowsheet.mdlFlowsheetVitals1
    Private _assess2 As Flowsheet.mdlFlowsheet
    Private _admissionData As AdmissionData
    ''' <summary>
    ''' One object answers for both the "InfantDepartmentStays" and the "LocationsHistory" tables.
    ''' </summary>
    Private _admitAuxData As AdmissionData.AuxilaryDataObj
    Public ReadOnly Property InfantData As NNMInfant
        Get
            Return _infantData
        End Get
    End Property
    Private _infantData As NNMInfant

    Public ReadOnly Property AdmissionData As AdmissionData
        Get
            Return _admissionData
        End Get
    End Property


    ''' <summary>
    ''' Builds a new list on each access from the children's current table names. The last two
    ''' entries are literal names that both lead to _admitAuxData, so loops over this list reach
    ''' that object twice.
    ''' </summary>
    Private ReadOnly Property ModelNames As List(Of String)
        Get
            Return New List(Of String) From {_infantData.InfantModel.TableName,
                                             _infantData.PregnancyModel.TableName,
                                             _infantData.motherModel.TableName,
                                             _infantData.InfantLiveBirthModel.TableName,
                                             _infantData.PregnancyDeliveryStatisticsModel.TableName,
                                             _infantData.FetusModel.TableName,
                                             _infantData.PregnancyMotherDemogModel.TableName,
                                             _infantData.PregnancyCommentsModel.TableName,
                                             _admissionData.InfantAdmitModel.TableName,
                                             _vitals1.TableName,
                                             _assess2.TableName,
                                             "InfantDepartmentStays",
                                             "LocationsHistory"}

        End Get
    End Property
    ''' <summary>
    ''' This is the default property, so Me(tablename) calls it. The match ignores case because both
    ''' sides are lowered, and the first match wins. A name that matches no child returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property ModelForTable(tablename As String) As IIsoDataObject
        Get
            ' Field and its relatives pass names already lowered, but direct callers such as the
            ' loops over ModelNames pass the original casing.
            tablename = tablename.ToLower
            If tablename = _infantData.InfantModel.TableName.ToLower Then Return _infantData.InfantModel
            If tablename = _infantData.PregnancyModel.TableName.ToLower Then Return _infantData.PregnancyModel
            If tablename = _infantData.motherModel.TableName.ToLower Then Return _infantData.motherModel
            If tablename = _infantData.InfantLiveBirthModel.TableName.ToLower Then Return _infantData.InfantLiveBirthModel
            If tablename = _infantData.PregnancyDeliveryStatisticsModel.TableName.ToLower Then Return _infantData.PregnancyDeliveryStatisticsModel
            If tablename = _infantData.FetusModel.TableName.ToLower Then Return _infantData.FetusModel
            If tablename = _infantData.PregnancyMotherDemogModel.TableName.ToLower Then Return _infantData.PregnancyMotherDemogModel
            If tablename = _infantData.PregnancyCommentsModel.TableName.ToLower Then Return _infantData.PregnancyCommentsModel
            If tablename = _admissionData.InfantAdmitModel.TableName.ToLower Then Return _admissionData.InfantAdmitModel
            If tablename = _vitals1.TableName.ToLower Then Return _vitals1
            If tablename = _assess2.TableName.ToLower Then Return _assess2
            ' The literal names are lowered too, so "infantdepartmentstays" and "LocationsHistory"
            ' both match.
            If tablename = "InfantDepartmentStays".ToLower Then Return _admitAuxData
            If tablename = "LocationsHistory".ToLower Then Return _admitAuxData

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' The composite always reports itself as new, whatever state its children are in.
    ''' </summary>
    Public ReadOnly Property IsNewAndUncommited As Boolean Implements IIsoDataObject.IsNewAndUncommited
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The composite spans many tables, so it has no single table name.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IIsoDataObject.TableName
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' For the key "InfantAdmits.ReferredBy", the table part becomes "infantadmits" (lowered) and
    ''' the column stays "ReferredBy" (case kept). Only the first two dot-separated parts are used.
    ''' The table part must name one of the tables that ModelForTable recognises.
    ''' </summary>
    Public Property Field(FieldName As String) As Object Implements IIsoDataObject.Field
        Get
            ' InStr is 1-based and returns 0 when the key has no dot, so a key without a table
            ' prefix is rejected before it is split.
            If InStr(FieldName, ".") <= 0 Then Throw New InvalidOperationException("FieldName must be formatted as TableName.ColumnName." & vbCrLf & "Field In error: " & FieldName)
            Dim tablename As String = FieldName.ToLower.Split(CChar("."))(0)
            Dim columnname As String = FieldName.Split(CChar("."))(1)
            Return ModelForTable(tablename).Field(columnname)
        End Get
        Set(value As Object)
            If InStr(FieldName, ".") <= 0 Then Throw New InvalidOperationException("FieldName must be formatted as TableName.ColumnName." & vbCrLf & "Field In error: " & FieldName)
            Dim tablename As String = FieldName.ToLower.Split(CChar("."))(0)
            Dim columnname As String = FieldName.Split(CChar("."))(1)
            ModelForTable(tablename).Field(columnname) = value
        End Set
    End Property

    Public ReadOnly Property FieldExists(FieldName As String) As Boolean Implements IIsoDataObject.FieldExists
        Get
            If InStr(FieldName, ".") <= 0 Then Throw New InvalidOperationException("FieldName must be formatted as TableName.ColumnName." & vbCrLf & "Field In error: " & FieldName)
            Dim tablename As String = FieldName.ToLower.Split(CChar("."))(0)
            Dim columnname As String = FieldName.Split(CChar("."))(1)

            ' Unlike the other accessors, this one checks for an unknown table and returns False
            ' instead of calling into a model.
            Dim obj As IIsoDataObject = ModelForTable(tablename)
            If obj Is Nothing Then Return False
            Return obj.FieldExists(columnname)
        End Get
    End Property

    Public ReadOnly Property FieldMaxLen(FieldName As String) As Integer Implements IIsoDataObject.FieldMaxLen
        Get
            If InStr(FieldName, ".") <= 0 Then Throw New InvalidOperationException("FieldName must be formatted as TableName.ColumnName." & vbCrLf & "Field In error: " & FieldName)
            Dim tablename As String = FieldName.ToLower.Split(CChar("."))(0)
            Dim columnname As String = FieldName.Split(CChar("."))(1)

            Return ModelForTable(tablename).FieldMaxLen(columnname)
        End Get
    End Property

    ''' <summary>
    ''' The typed accessors all go through Field, so the same key format and table routing apply.
    ''' DbInt and the similar helpers convert the raw stored value.
    ''' </summary>
    Public Property FieldInt(FieldName As String) As Integer Implements IIsoDataObject.FieldInt
        Get
            Return DbInt(Field(FieldName))
        End Get
        Set(value As Integer)
            Field(FieldName) = value
        End Set
    End Property

    Public Property FieldBool(FieldName As String) As Boolean Implements IIsoDataObject.FieldBool
        Get
            Return DbBool(Field(FieldName))
        End Get
        Set(value As Boolean)
            Field(FieldName) = value
        End Set
    End Property

    Public Property FieldDate(FieldName As String) As DateTime Implements IIsoDataObject.FieldDate
        Get
            Return DbDate(Field(FieldName))
        End Get
        Set(value As DateTime)
            Field(FieldName) = value
        End Set
    End Property

    Public Property FieldDouble(FieldName As String) As Double Implements IIsoDataObject.FieldDouble
        Get
            Return DbDbl(Field(FieldName))
        End Get
        Set(value As Double)
            Field(FieldName) = value
        End Set
    End Property

    ''' <summary>
    ''' Both Nothing and DBNull count as null here.
    ''' </summary>
    Public ReadOnly Property FieldIsNull(FieldName As String) As Boolean Implements IIsoDataObject.FieldIsNull
        Get
            Return IsNothingOrDBNull(Field(FieldName))
        End Get
    End Property

    Public Property FieldStr(FieldName As String) As String Implements IIsoDataObject.FieldStr
        Get
            Return DbStr(Field(FieldName))
        End Get
        Set(value As String)
            Field(FieldName) = value
        End Set
    End Property


#End Region


    Public ReadOnly Property IsNewInfant As Boolean Implements modADTInterface.IInterfaceDataObject.IsNewInfant
        Get
            Return Me.InfantData.EditMode = NNMInfant.InfantEditMode.AddMode
        End Get
    End Property

    Public ReadOnly Property IsNewAdmission As Boolean Implements modADTInterface.IInterfaceDataObject.IsNewAdmission
        Get
            Return Me.AdmissionData.InfantAdmitModel.IsNewAndUncommited
        End Get
    End Property

    ''' <summary>
    ''' Starts at -1 until an ADT interface assigns an ID.
    ''' </summary>
    Public Property ADTDataID As Integer = -1 Implements modADTInterface.IInterfaceDataObject.ADTDataID

    ''' <summary>
    ''' A new infant gets its admission before Initialize runs, because Initialize reads
    ''' ActiveAdmission. Defaults are written last, since they pass through the child models that
    ''' Initialize wires up.
    ''' </summary>
    Sub New()
        Dim ni As New NNMInfant("quickadmitdata.new")
        ni.Admissions.CreateAdmission()
        Me.Initialize(ni)
        Me.SetDefaultValues()
    End Sub
    ''' <summary>
    ''' No defaults are applied here, and the infant passed in must already have an active
    ''' admission.
    ''' </summary>
    Sub New(ExistingInfant As NNMInfant)
        Initialize(ExistingInfant)
    End Sub

    Private Sub Initialize(infant As NNMInfant)
        _infantData = infant
        ' Sets the commit order so the infant is committed before the admission.
        _infantData.BirthAdmitVitals.Mode = BirthAdmitVitals.CommitMode.InfantThenAdmission
        _admissionData = infant.ActiveAdmission
        _admitAuxData = _admissionData.Admission_GetAuxData()

        ' Each grid definition loads its split and column definitions from the database before the
        ' flowsheet model that uses it is built.
        Dim VIsGridDef As Flowsheet.mdlGridDefinition = Flowsheet.FlowsheetGridDefinitions.GridDefinitions("NrsVitals1")
        VIsGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
        _vitals1 = New Flowsheet.mdlFlowsheetVitals1(ModelDataSeed.CreateEntrySeed(_infantData, "NrsVitals1"), VIsGridDef)
        Dim VAsGridDef As Flowsheet.mdlGridDefinition = Flowsheet.FlowsheetGridDefinitions.GridDefinitions("NrsAssessments")
        VAsGridDef.LoadSplitAndColumnDefinitionsFromDatabase()
        _assess2 = New Flowsheet.mdlFlowsheet(ModelDataSeed.CreateEntrySeed(_infantData, "NrsAssessments"), VAsGridDef)
    End Sub

    Public Sub SetDefaultValues()
        ' The composite keys send these defaults to the live-birth model and the admit model.
        Me.FieldStr("InfantLiveBirths.BasisOfGestationalAge") = "Not Yet Specified"
        Me.FieldStr("InfantLiveBirths.SizeVSGestationalAge") = "Not Yet Specified"
        Me.FieldStr("InfantLiveBirths.UltimateDeliveryMethod") = "U"
        Me.FieldStr("InfantAdmits.ReferredBy") = "U"
        Me.FieldInt("InfantLiveBirths.BirthOrder") = 1
        Me.FieldInt("InfantLiveBirths.OutOfTotalBirths") = 1
    End Sub

    ''' <summary>
    ''' Sets the flag only on children that are mdlBase; any other child is skipped.
    ''' </summary>
    Public Sub SetInterfaceMode(IsInterfaceMode As Boolean)
        For Each tablename As String In Me.ModelNames
            Dim model As IIsoDataObject = Me(tablename)
            If TypeOf model Is mdlBase Then
                DirectCast(model, mdlBase).IsInterfaceMode = IsInterfaceMode
            End If
        Next
    End Sub


    ''' <summary>
    ''' Clears the infant and admission errors first, then calls ClearError on each mdlBase child
    ''' model.
    ''' </summary>
    Public Sub ClearErrors()
        _infantData.Err = Nothing
        _admissionData.Err = Nothing
        For Each tablename As String In Me.ModelNames
            Dim model As IIsoDataObject = Me(tablename)
            If TypeOf model Is mdlBase Then
                DirectCast(model, mdlBase).ClearError()
            End If
        Next
    End Sub


#Region "INFANT AND PREGNANCY DATE CALCU,ATIONS"

    ''' <summary>
    ''' The estimated due date is the LMP day plus 280 days (40 weeks), with the time of day
    ''' dropped.
    ''' </summary>
    Shared Function EDCDateCalc(LMP As Date) As DateTime
        Return LMP.Date.AddDays(280)
    End Function

    ''' <summary>
    ''' Gives gestational age in whole days from the date parts only. For example, a result of 266
    ''' is 38 weeks and 0 days.
    ''' </summary>
    Shared Function GATotalDaysCalc(DOB As Date, LMP As Date) As Integer
        Return CInt((DOB.Date - LMP.Date).TotalDays)
    End Function

    ''' <summary>
    ''' Steps back from the birth date by the gestational age. For example, 38 weeks 4 days gives
    ''' 38*7+4 = 270 days to subtract.
    ''' </summary>
    Shared Function LMPDateCalc(BirthDate As Date, GAWeeks As Integer, GADays As Integer) As DateTime
        Dim tpDate As Date = BirthDate.Date
        tpDate = tpDate.AddDays((GAWeeks * 7 + GADays) * -1)
        Return tpDate.Date
    End Function
    ''' <summary>
    ''' This is the inverse of EDCDateCalc: 280 days before the due date.
    ''' </summary>
    Shared Function LMPDateCalc(EDCDate As Date) As DateTime
        Return EDCDate.Date.AddDays(-280)
    End Function

#End Region
End Class
End Namespace
