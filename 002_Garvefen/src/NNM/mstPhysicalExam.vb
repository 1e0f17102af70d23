Imports System.Text

Namespace NNM
''' <summary>
''' Set of physical exam entries for one infant.
''' </summary>
Public Class mstPhysicalExam
    Inherits mstPTDataBase


#Region "Constants"
#End Region


#Region "Declarations"
#End Region


#Region "Properties"
#End Region


#Region "Construction"

    ''' <summary>
    ''' Create a new active Set instance.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="Infant">Active infant object</param>
    Public Sub New(ByVal Infant As NNMInfant)

        ' Invoke the base class Constructor
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        ' Only the infant's current admission is loaded, so exams from the patient's other
        ' admissions are left out. ActiveAdmission must be set when this set is built.
        Dim Str As New StringBuilder

        Str.AppendLine(" SELECT * ")
        Str.AppendLine(" FROM PhysicalExam")
        Str.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        Str.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        Str.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' Sorted by the combined date and time, so entries come back in the order performed.
        Str.AppendLine(" ORDER  BY DataDate + DataTime")

        Me.SelectQuery = Str.ToString

    End Sub

#End Region


#Region "Methods"

    ''' <summary>
    ''' Creates a physical exam entry for the given data row
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        ' Each row becomes a model that shares this set's data adapter.
        Return New mdlPhysicalExam(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function
#End Region

End Class
End Namespace
