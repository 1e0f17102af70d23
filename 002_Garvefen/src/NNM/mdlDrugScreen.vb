Option Strict On

Imports System.Data.Common

Namespace NNM
    Public Class mdlDrugScreen
        Inherits mdlPTDataBase

#Region "Member declarations"

        'Note: These data adapters are associated with standalone child lists. This is unusual.
        Dim _daDrugScreenDetails As System.Data.Common.DbDataAdapter
        Dim _daToxScreenCodes As System.Data.Common.DbDataAdapter

        Dim _dtToxScreenCodes As DataTable

#End Region

#Region "Audit Trail"

        Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
            Get
                Dim sdRenamedColumns = New Collections.Specialized.StringDictionary
                ' Audit records show the labtext column under the name Comments.
                sdRenamedColumns.Add("labtext", "Comments")
                Return sdRenamedColumns
            End Get
        End Property

#End Region

#Region "Constructor"

        Public Sub New(ByVal seed As ModelDataSeed)
            MyBase.New(seed)

            ' ### ADO ### This code applies to standalone child tables or one-to-one relationships. It copies the linking column ("DrugScreenID") down from parent to child.

            'NOTE: DRUGSCREEN Hdr does not specify DrugScreenID following model of LabHdr

            Dim cf As CustomFieldDrugScreen = CustomFieldDrugScreen.Create(Me)

            ' The detail table has its own manually set ID, and each row takes DrugScreenID from
            ' the parent screen.
            cf.SetManualIDCol("DrugScreenDetailsID")
            cf.AddCopyFwd("DrugScreenID")
            cf.SkipAuditing = True

            AddCustomField("dtDrugScreenDetails", cf)
        End Sub

#End Region

#Region "Validation"

        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit Then
                Return False
            End If

            'REQ#1
            If Not Validate_FieldIsRequired("DataDate", "Screen Date") Then
                Return False
            End If
            'REQ#2
            If Not Validate_FieldIsRequired("DataTime", "Screen Time") Then
                Return False
            End If

            'VAL#1
            '   * time of screen cannot exceed current time 
            If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > NDDateTime.CurDateTime(Connection) Then
                SetError("Error Message", "Screen Date/Time cannot be in the future.", "DataDate")
                Return False
            End If

            'VAL#2
            '   * cannot be before Patient.BirthDateTime
            If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.BirthDateTime Then
                SetError("Error Message", "Date/Time of Screen is prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If

            'VAL#3
            '   * cannot be before AdmitDateTime (new entries only)
            If (Me.IsNewAndUncommited OrElse Me.IsInterfaceMode) Then
                If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
                    SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                    Return False
                End If
            End If

            'REQ#4
            If Not Validate_FieldIsRequired("Source", "Screen source") Then
                Return False
            End If

            'VAL#4
            If Not Validate_FieldsAreUnique("A screen already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then
                Return False
            End If

            Return True
        End Function

#End Region

#Region "Properties"

        Default Public Overrides Overloads Property Field(ByVal FieldName As String) As Object
            Get
                Dim sFieldname As String = FieldName.ToLower()

                'Add any field transformations here if needed.
                Return MyBase.Field(FieldName)

            End Get
            Set(ByVal Value As Object)
                MyBase.Field(FieldName) = Value
            End Set
        End Property

#End Region

#Region "Commit"

        Public Overrides Function Commit() As Boolean

            ' The summary is rebuilt from the detail rows on every commit, so it must be set
            ' before the row is written.
            CreateResultSummary()
            SetCommonValues()

            Return MyBase.CommitEntryWithManualID("DrugScreenID")
        End Function


#End Region

#Region "Methods"

        ' ### ADO ### This method documents the algorithmic and conditional computation of the ResultSummary field. Note this field is computed during the commit operation. 
        Private Sub CreateResultSummary()
            Dim sSummary As String = ""
            Dim dtDrugScreenDetails As DataTable = CType(Me("dtDrugScreenDetails"), DataTable)
            Dim dtToxScreenCodes As DataTable = Nothing

            ' This gets the reference names for all drugs selected.
            ICLADO.CreateAndFillDt("SELECT * FROM ToxScreenCodes", dtToxScreenCodes, Nothing)

            ' This sorted list keyed by drug name orders the summary items.
            Dim slItems As New SortedList(Of String, String)

            For Each drDrugScreenDetails As DataRow In dtDrugScreenDetails.Rows
                ' Deleted rows are skipped because their current values can no longer be read.
                If drDrugScreenDetails.RowState <> DataRowState.Deleted Then
                    ' Select returns an empty array when no ToxScreenCodes row matches the
                    ' detail's ToxScreenCodeID, so the (0) index throws and the commit stops
                    ' before anything is saved.
                    Dim sDrug As String = DbStr(dtToxScreenCodes.Select("ToxScreenCodeID=" & SQLStr(drDrugScreenDetails("ToxScreenCodeID")))(0)("Description"))
                    Dim sFixedResult As String = ""
                    ' Any Result other than the four listed leaves the result text empty, giving
                    ' an item such as "Cocaine: ".
                    Select Case DbStr(drDrugScreenDetails("Result"))
                        Case "Positive", "Refused", "Unknown"
                            sFixedResult = DbStr(drDrugScreenDetails("Result"))
                        Case "None Det"
                            sFixedResult = "None Detected"
                    End Select
                    Dim sItem As String = sDrug & ": " & sFixedResult

                    ' SortedList.Add throws on a duplicate key, so two live detail rows whose
                    ' codes share a Description fail the commit.
                    slItems.Add(sDrug, sItem)
                End If
            Next

            ' Values come out in key order, so rows entered as Opiates then Cocaine give "Cocaine:
            ' None Detected, Opiates: Positive".
            For Each sSortedItem As String In slItems.Values
                sSummary = CCM(sSummary, sSortedItem, ", ")
            Next

            Me("ResultSummary") = sSummary
        End Sub

#End Region

#Region "Custom Field Class"

        ' ### ADO ### This code does standalone child tables. Standalone child tables usually need a parent key ("field to copy down"  - e.g., "DrugScreenID"). Other keys are usually not needed. These must have data types that match those in the parent table. In this case, these are simply column names. 

        ' ### ADO ### When working with standalone child tables, we must define three procedures. When copying down a parent key, that has to be done in our "Create" factory
        Private Class CustomFieldDrugScreen
            Inherits CustomFieldDataTable

            Private mdlScreen As mdlDrugScreen

            Public Shared Function Create(ByVal screen As mdlDrugScreen) As CustomFieldDrugScreen

                Dim sSQL As String = "SELECT * FROM DrugScreenDetails " & _
                                    "WHERE DrugScreenID = " & screen.FieldInt("DrugScreenID") & _
                                    " AND OrgID = " & SQLStr(screen.FieldStr("OrgID"))

                Dim da As DbDataAdapter = Nothing
                Dim dt As DataTable = Nothing
                ' The load uses the screen connection's current transaction, so detail reads and
                ' writes share that transaction.
                CreateDaAndFillDs(da, screen.Connection, sSQL, GenericADO.DaCommands.dacAll, True, dt, CnGetTransaction(screen.Connection), False)
                Return New CustomFieldDrugScreen(dt, da, screen)

            End Function

            Public Sub New(ByVal dt As DataTable, ByVal da As DbDataAdapter, ByVal screen As mdlDrugScreen)
                MyBase.New(dt, da)
                mdlScreen = screen
            End Sub

            ' ### ADO ###  The following three AuditOverride functions must be provided by the child's custom fields class in order to obtain audit records at all. if a child table copy the keys ("OrgID") down from parent, then the AuditOverride_TableKey and AuditOverride_PatientID function must be overridden. 

            Protected Overrides Function AuditOverride_TableKey(ByVal dr As System.Data.DataRow) As String
                ' Key parts are joined with no separator: OrgID "A", DrugScreenDetailsID 12 and
                ' DrugScreenID 7 give "A127".
                Return DbStr(dr("OrgID")) & DbStr(dr("DrugScreenDetailsID")) & DbStr(dr("DrugScreenID"))
            End Function

            Protected Overrides Function AuditOverride_TableKeyLiteral(ByVal dr As System.Data.DataRow) As String
                Dim sSpace As String = "   "
                Dim sTableKeyLiteral As String = ""
                sTableKeyLiteral = CCM(sTableKeyLiteral, "OrgID: " & DbStr(dr("OrgID")), sSpace)
                sTableKeyLiteral = CCM(sTableKeyLiteral, "DrugScreenDetailsID: " & DbStr(dr("DrugScreenDetailsID")), sSpace)
                sTableKeyLiteral = CCM(sTableKeyLiteral, "DrugScreenID: " & DbStr(dr("DrugScreenID")), sSpace)
                Return sTableKeyLiteral

            End Function

            Protected Overrides Function AuditOverride_PatientID() As Integer
                ' Detail audit records are filed under the screen's infant, not under a value read
                ' from the detail row.
                Return mdlScreen.Infant.PatientID
            End Function

        End Class

#End Region

    End Class

    Public Class mstDrugScreen
        Inherits mstPTDataBase

        ' ### ADO ### Creates a master object from which access to all rows in the table is controlled.
        Public Sub New(ByVal Infant As NNMInfant)

            MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

            Dim sb As New Text.StringBuilder

            sb.AppendLine(" SELECT * ")
            sb.AppendLine(" FROM DrugScreen")
            ' Only screens for this infant's active admission are loaded; screens from earlier
            ' admissions are not included.
            sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
            sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
            sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
            ' Sorting on date plus time orders screens in true time order, including several
            ' screens on the same day.
            sb.AppendLine(" ORDER  BY DataDate + DataTime")

            SelectQuery = sb.ToString
        End Sub

        Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
            Return New mdlDrugScreen(New ModelDataSeed(Infant, DataAdapter, Dr))
        End Function

    End Class
End Namespace
