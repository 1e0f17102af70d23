' Keeps Ballard exam records for one infant. MstBallardTool builds a query for NewBallard rows
' matching the infant's OrgID and PatientID, ordered by exam date plus time, and MakeEntry wraps a
' DataRow in an MdlBallardTool. The entry copies organization, patient and active admission IDs
' when defaults are set and again whenever common values are set. It refuses commit until exam
' date, exam time, all eleven scored sections and one genitals section have values.
Namespace NNM

Public Class MdlBallardTool
    Inherits mdlPTDataBase

    ''' <summary>
    ''' FieldNames and FieldDesc are paired by index, so FieldDesc(i) is the message line for
    ''' FieldNames(i); any change must keep both arrays in the same order.
    ''' </summary>
    Private ReadOnly FieldNames() As String = {"Posture", "SquareWindow", "ArmRecoil", "PoplitealAngle", "ScarfSign", "HeelToEar", _
                                               "Skin", "Lanugo", "PlantarSurface", "Breast", "EyeEar"}

    Private ReadOnly FieldDesc() As String = {"Neuromuscular: Posture", "Neuromuscular: Square Window", "Neuromuscular: Arm Recoil", "Neuromuscular: Popliteal Angle", "Neuromuscular: ScarfSign", "Neuromuscular: Heel To Ear", _
                                 "Physical: Skin", "Physical: Lanugo", "Physical: Plantar Surface", "Physical: Breast", "Physical: Eye/Ear"}

    ''' <summary>
    ''' A value in either field satisfies the genitals requirement.
    ''' </summary>
    Private ReadOnly GenitalsFieldNames() As String = {"GenitalsMale", "GenitalsFemale"}
    Private Const GenitalsDesc As String = "Physical: Genitals (Male)  or  Physical: Genitals (Female)"

    Private Const MissingSelectionStr As String = "There are missing selections, which are required for scoring:" & vbNewLine & vbNewLine
    Private Const PleaseSelectStr As String = vbNewLine & "Please select the appropriate score for each of these sections prior to saving."

    Public Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    ''' <summary>
    ''' The base, date and time checks stop at the first failure, but the score checks collect every
    ''' missing section into one message.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False
        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False

        Dim MissingFields As New Text.StringBuilder

        'validate selection of a value for all required fields (the 'big 11')
        For itm As Integer = 0 To FieldNames.Length - 1
            If FieldIsNullOrEmpty(FieldNames(itm)) Then
                MissingFields.AppendLine(FieldDesc(itm))
            End If
        Next

        'validate selection of a value for Genitals (Male) or Genitals (Female)
        Dim selSomething As Boolean = False
        ' Example: with GenitalsMale empty and GenitalsFemale filled, the second pass sets
        ' selSomething, so no genitals line is added.
        For Each fld As String In GenitalsFieldNames
            If Not FieldIsNullOrEmpty(fld) Then
                selSomething = True
                Exit For
            End If
        Next
        If Not selSomething Then
            MissingFields.AppendLine(GenitalsDesc)
        End If

        ' Example: if Skin and Lanugo are empty and no genitals value is chosen, the message lists
        ' those two sections and the genitals line between the fixed header and footer.
        If MissingFields.Length > 0 Then
            SetError(MissingSelectionStr & MissingFields.ToString & PleaseSelectStr)
            Err.FieldName = "Score"
            Return False
        End If

        Return True
    End Function

    Protected Overrides Sub SetDefaultValues()
        Me("OrgID") = Infant.OrgID
        Me("PatientID") = Infant.PatientID
        If Infant.ActiveAdmission IsNot Nothing Then
            Me("AdmitID") = Infant.ActiveAdmission.AdmitID
        End If
    End Sub

    Protected Overrides Sub SetCommonValues()
        If FieldExists("UpdatedBy") Then
            Me("UpdatedBy") = UserID
        End If
        ' On a SQL Server connection, UpdatedOn takes the server's clock; otherwise it uses
        ' GenericADO.MSAccessDateTime.
        If GenericADO.CnIsSQL(Connection) Then
            If FieldExists("UpdatedOn") Then
                Me("UpdatedOn") = GenericADO.SQLServerDateTime(Connection)
            End If
        Else
            If FieldExists("UpdatedOn") Then
                Me("UpdatedOn") = GenericADO.MSAccessDateTime
            End If
        End If

        Me("OrgID") = Infant.OrgID
        Me("PatientID") = Infant.PatientID
        ' Without an active admission, AdmitID keeps whatever value it already had.
        If Infant.ActiveAdmission IsNot Nothing Then
            Me("AdmitID") = Infant.ActiveAdmission.AdmitID
        End If
    End Sub
End Class

Public Class MstBallardTool
    Inherits mstPTDataBase

    Public Sub New(Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        Dim sb As New Text.StringBuilder
        sb.AppendLine(" SELECT * ")
        sb.AppendLine(" FROM NewBallard")
        sb.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        sb.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        sb.AppendLine(" ORDER  BY DataDate + DataTime")
        SelectQuery = sb.ToString
    End Sub

    ''' <summary>
    ''' The new entry shares this list's Infant and DataAdapter.
    ''' </summary>
    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        Return New MdlBallardTool(New ModelDataSeed(Infant, DataAdapter, Dr))
    End Function
End Class

End Namespace
