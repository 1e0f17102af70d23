Namespace Flowsheet
''' <summary>
''' A wound row tied to one nursing care entry. Its date values are read from that entry.
''' </summary>
Public Class mdlFlowsheetWounds
    Inherits mdlFlowsheet
    Private _myNursingCares As mdlFlowsheetNursingCares
    Public Property myNursingCares() As mdlFlowsheetNursingCares
        Get
            Return _myNursingCares
        End Get
        Set(ByVal value As mdlFlowsheetNursingCares)
            _myNursingCares = value
        End Set
    End Property


    Friend Sub New(ByVal UserID As String, _
                ByVal Infant As IInfant, _
                ByVal Da As System.Data.Common.DbDataAdapter, _
                ByVal DrEntry As DataRow, _
                ByVal gd As mdlGridDefinition, _
                nursingCareEntry As mdlFlowsheetNursingCares)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)
        Me.myNursingCares = nursingCareEntry
    End Sub

    ''' <summary>
    ''' Returns False without relinking if the base actions fail. myNursingCares must be set, or the
    ''' read below throws.
    ''' </summary>
    Public Overrides Function PerformFlowsheetSpecificPreCommitActions() As Boolean
        'first, call base version
        If Not MyBase.PerformFlowsheetSpecificPreCommitActions Then Return False
        'Always set the NrsNursingCaresID from the specified NN patient.  Probably redudant, but just in case we are actively changing days.
        Me.FieldInt("NrsNursingCaresID") = Me.myNursingCares.FieldInt("NrsNursingCaresID")
        Return True
    End Function

    ''' <summary>
    ''' See comments for mdlFlowsheet.
    ''' In addition to performing that logic, this routine ensures that a comment is entered when an existing entry is revised.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        ClearError()
        'When flowsheet grids were displayed in tabbed groups, some of the comments boxes were not visible to the user.  They are now visible in all cases.
        If GridDef.Grid.CommentsBox IsNot Nothing Then Me("LongComments") = GridDef.Grid.CommentsBox.Text

        ' Checked after the comments box is copied in, so text typed there counts. mdlBeingRevised
        ' is set only when this entry revises another.
        If mdlBeingRevised IsNot Nothing AndAlso GridDef.FieldBool("RequireCommentForRevision") AndAlso FieldStr("LongComments") = "" Then
            SetError("If you revise an entry on the " & GridDef.FieldStr("Caption") & " flowsheet you MUST enter a comment in the comments box.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' See comments for mdlFlowsheet.
    ''' </summary>
    ''' <param name="FieldName"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            ' Names match case-insensitively. DataDateTime is the nursing care's DataDate plus the
            ' time of day of its DataTime: day D 00:00 plus 14:30 gives D 14:30.
            Select Case FieldName.ToLower
                Case "datadatetime"
                    Return myNursingCares.FieldDate("DataDate").Add(myNursingCares.FieldDate("DataTime").TimeOfDay)
                Case "datadate"
                    Return myNursingCares.FieldDate("DataDate")
                Case Else
                    Return MyBase.Field(FieldName)
            End Select
        End Get
        Set(ByVal Value As Object)
            ' Writes go to the wound's own fields, so setting DataDate here does not change what
            ' the getter returns.
            MyBase.Field(FieldName) = Value
        End Set
    End Property
End Class

Public Class mstFlowsheetWounds
    Inherits mstFlowsheet
    Private _myNursingCares As mdlFlowsheetNursingCares
    Public Property myNursingCares() As mdlFlowsheetNursingCares
        Get
            Return _myNursingCares
        End Get
        Set(ByVal value As mdlFlowsheetNursingCares)
            _myNursingCares = value
        End Set
    End Property
    Private Property isForCopyToRevisedIV As Boolean = False

    ''' <summary>
    ''' When true, revised rows are loaded regardless of the grid setting.
    ''' </summary>
    Private ReadOnly Property ShowRevisions As Boolean
        Get
            If isForCopyToRevisedIV Then
                Return True
            Else
                Return GridDef.Grid.ShowRevisions
            End If
        End Get
    End Property

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal currentNursingCare As mdlFlowsheetNursingCares)
        MyBase.New(Infant, gridDef, "", False)
        Me.myNursingCares = currentNursingCare
        ' The caption is set only once the grid is on a form. It is blank when there is no nursing
        ' care or it has no DataDate.
        If GridDef.Grid.HasBeenBuiltAndAddedToForm Then
            If myNursingCares Is Nothing OrElse myNursingCares.FieldStr("DataDate") = "" Then
                Flowsheet.NrsNursingCares.modNrsNursingCaresFunctions.SetSplit1Caption(Me.GridDef.Grid, "")
            Else
                Flowsheet.NrsNursingCares.modNrsNursingCaresFunctions.SetSplit1Caption(Me.GridDef.Grid, myNursingCares.FieldDate("DataTime").ToStrISOTimeFmt)
            End If
        End If
        RefreshModelset()
    End Sub

    ''' <summary>
    ''' This New statement was added after the original.  It uses the nursing care entry itself instead of just the nursing care entry ID and Infant.  
    ''' It is used to create a mstFlowsheetWounds Model Set that includes entries with the revision flag set to True.  Revised entries are NOT
    ''' returned if Showrevisions is set to False, even if you pass in a revised enrty ID.
    ''' See comments on the New procedure above.
    ''' </summary>
    ''' <param name="currentNursingCare"></param>
    ''' <param name="gridDef"></param>
    ''' <param name="isForCopyToRevisedNursingCare">This flag should be set to True when you want the model set to return revised entries. </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal currentNursingCare As mdlFlowsheetNursingCares, ByVal gridDef As mdlGridDefinition, ByVal isForCopyToRevisedNursingCare As Boolean)
        MyBase.New(currentNursingCare.Infant, gridDef, "", False)
        Me.myNursingCares = currentNursingCare
        Me.GridDef = gridDef
        ' Set before RefreshModelset so the first load already includes revised rows.
        Me.isForCopyToRevisedIV = isForCopyToRevisedNursingCare
        If GridDef.Grid.HasBeenBuiltAndAddedToForm Then
            If myNursingCares Is Nothing OrElse myNursingCares.FieldStr("DataDate") = "" Then
                Flowsheet.NrsNursingCares.modNrsNursingCaresFunctions.SetSplit1Caption(Me.GridDef.Grid, "")
            Else
                Flowsheet.NrsNursingCares.modNrsNursingCaresFunctions.SetSplit1Caption(Me.GridDef.Grid, myNursingCares.FieldDate("DataTime").ToStrISOTimeFmt)
            End If
        End If
        RefreshModelset()
    End Sub

    ''' <summary>
    ''' The time-frame filter is ignored. Wounds are selected by their nursing care entry.
    ''' </summary>
    Public Overrides Sub RefreshModelset(ByVal flowsheetTimeFrameSelect As String)
        'FlowsheetTimeFrameSelect is not used by this class
        RefreshModelset()
    End Sub

    Public Overloads Sub RefreshModelset()
        'Set the Datatable to nothing to filter to the first day's data
        Me.DataTable = Nothing
        Dim SelectQuery As String = ""
        Select Case Me.GridDef.DBTableName
            Case "NrsWounds" 'We are going to assume that the NrsNursingCares record is the Active one.
                'Set the basic select query and where clause
                If myNursingCares Is Nothing Then
                    ' Same column list as below, so SortID exists for the ORDER BY either way.
                    SelectQuery = "SELECT *, isnull(EntityID, NrsWoundsID) As SortID FROM NrsWounds WHERE OrgID = 'xxx' AND NrsNursingCaresID = -1"
                Else
                    ' SortID is EntityID, or NrsWoundsID when that is null, keeping a wound's
                    ' revisions together.
                    SelectQuery = "SELECT *, isnull(EntityID, NrsWoundsID) As SortID FROM NrsWounds WHERE OrgID = " & SQLStr(myNursingCares.FieldStr("OrgID")) _
                        & " AND NrsNursingCaresID = " & CStr(myNursingCares.FieldInt("NrsNursingCaresID"))
                End If
                'Add non-revised record filter unless this is a copy and we want to show revised records
                If Not Me.ShowRevisions Then 'Not a copy of a revised record AND we're not showing revisions. Show Unrevised only
                    SelectQuery = SelectQuery & " AND Revised = " & SQLBool(False)
                End If
                ' Same test the nursing care revision copy uses to clear EntityID on copied
                ' wounds. There, EntityID cannot group revisions, so the order falls back to
                ' Revised, Revision and NrsWoundsID.
                If GridDef.Grid.IsOnFlowsheet AndAlso NNM.FeatureImplementations.GetImplementationDate("FlowsheetUpgEnd") > GridDef.Grid.flowsheetEndDateTime Then
                    SelectQuery &= " ORDER BY Revised DESC, Revision, NrsWoundsID"
                Else
                    SelectQuery &= " ORDER BY SortID, Revision"
                End If
            Case Else
                ' Only NrsWounds is supported. Any other table throws before a query runs.
                Throw New NotSupportedException("This version of RefreshModelset (Wounds) does not support entries from the specified table: " & Me.GridDef.DBTableName & _
                    "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select
        'Always refresh once we get this far
        Me.SelectQuery = SelectQuery
        Me.Fill()
        If Me.Count > 0 Then
            CurrentEntry = Item(0)
        End If
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlFlowsheetWounds(NNM.NNMGlobals.CurrentUser.MedicalStaffID, Infant, Me.DataAdapter, Dr, Me.GridDef, Me.myNursingCares)
    End Function

    ''' <summary>
    ''' The CType throws if the base returns something other than a wound entry.
    ''' </summary>
    Public Overrides Function NewEntry() As mdlFlowsheet
        Return CType(MyBase.NewEntry(), mdlFlowsheetWounds)
    End Function

End Class
End Namespace
