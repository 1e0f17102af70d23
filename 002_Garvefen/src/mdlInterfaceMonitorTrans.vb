''' <summary>
''' Edits one record of the interface monitor table, built either from a row and data adapter (as
''' the list class in mstInterfaceMonitorTrans.vb does) or from a ModelDataSeed. Before commit it
''' runs the base checks first, then requires hospital code, table and field, then requires the
''' hospital code to be unique, stopping at the first failure.
''' </summary>
Public Class mdlInterfaceMonitorTrans
    Inherits mdlSetupBase

    Friend Sub New(ByVal dr As DataRow, ByVal da As Data.Common.DbDataAdapter)
        MyBase.New(ICLADO.GetConnection, CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
    End Sub

    Public Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Validate_FieldIsRequired("HospCode", "Hospital Code") Then Return False
        If Not Validate_FieldIsRequired("OurTableName", "Table") Then Return False
        If Not Validate_FieldIsRequired("OurFieldName", "Field") Then Return False

        If Not Validate_FieldIsUnique("", "HospCode", "Hospital Code") Then Return False

        Return True
    End Function
End Class
