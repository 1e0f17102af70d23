Imports System.Data.SqlClient
Imports System.Web

Namespace NNM
    Public Class mdlIVTemplate
        Inherits mdlSetupBase

#Region " Model Entry Selection (Shared Methods) "

        ''' <summary>
        ''' Retrieves a IVDetailsTemplate from the database based on the ID passed
        ''' </summary>
        ''' <param name="IVDetailTemplateID">database table ID.</param>
        Public Shared Function GetIVTemplate(ByVal IVDetailTemplateID As String) As mdlIVTemplate
            ' A missing row is allowed here. The ID is added to the filter as a string literal
            ' through GenericADO.SQLStr.
            Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("IVDetailsTemplate", "IVDetailTemplateID = " & GenericADO.SQLStr(IVDetailTemplateID), Nothing)

            ' With no matching row, callers get Nothing and must check for it.
            If IsNothing(DataSeed) Then
                Return Nothing
            Else
                Return New mdlIVTemplate(DataSeed)
            End If
        End Function

        ''' <summary>
        ''' Creates a brand new IVDetailsTemplate
        ''' </summary>
        Public Shared Function CreateIVTemplate() As mdlIVTemplate
            Dim DataSeed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("IVDetailsTemplate")
            Return New mdlIVTemplate(DataSeed)
        End Function

#End Region

#Region " Base Member Overrides "

        ''' <summary>
        ''' Constructor that passes the database data for this entry to the base.
        ''' </summary>
        ''' <param name="DataSeed">Incoming data package for this entry</param>
        Private Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        ''' <summary>
        ''' Allows the Audit table column renames to be set based on this tables column naming in the database.
        ''' </summary>
        Public Overrides ReadOnly Property AuditRenamedColumns As System.Collections.Specialized.StringDictionary
            Get
                ' Empty, so no audit columns are renamed for this table.
                Return New System.Collections.Specialized.StringDictionary()
            End Get
        End Property

        Protected Overrides Sub SetDefaultValues()
            ' Call the base class to set fields of inheritance
            MyBase.SetDefaultValues()

        End Sub

        ''' <summary>
        ''' All business rules should be validated here before accepting commit
        ''' </summary>
        ''' <returns>True if no business rules were violated otherwise returns false</returns>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            ' Base rules run first, and a failure there skips the name checks.
            If Not MyBase.ValidateEntryForCommit() Then Return False

            ' Presence is checked before uniqueness, so an empty name is reported as missing.
            If Not Validate_FieldIsRequired("TemplateName", "Template Name") Then Return False
            If Not Validate_FieldIsUnique("Template", "TemplateName", "Name") Then Return False

            Return True
        End Function

        ''' <summary>
        ''' All business rules should be validated here before accepting delete 
        ''' </summary>
        ''' <returns>True if delete is permitted</returns>
        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete() Then Return False

            Return True
        End Function
#End Region

#Region "Commit Methods"

        Public Overrides Function Commit() As Boolean

            ' Runs before the transaction opens. TemplateType below is overwritten on every
            ' commit, whatever value it held.
            SetCommonValues()


            ' All projects are IVSolutions Project Type
            FieldStr("TemplateType") = "IVSolutions"

            With Me
                Dim OpenedNewTrans As Boolean = False
                Dim DBTrans As IDbTransaction = Nothing
                ' OpenedNewTrans and DBTrans come back from this call and go to the matching
                ' commit or rollback.
                ICLADO.TransOpenChk(OpenedNewTrans, DBTrans)

                Try
                    Const EntryKey As String = "IVDetailTemplateID"

                    ' A False result rolls back and returns False without raising an error.
                    If CommitEntryWithManualID(EntryKey) Then
                        ICLADO.TransCommitChk(OpenedNewTrans, DBTrans)
                        Return True
                    Else
                        ICLADO.TransRollbackChk(OpenedNewTrans, DBTrans)

                        Return False
                    End If

                Catch ex As Exception
                    ' Rolls back first, then rethrows so the caller still sees the original
                    ' exception.
                    ICLADO.TransRollbackChk(OpenedNewTrans, DBTrans)
                    Throw
                End Try
            End With
        End Function

#End Region

    End Class
End Namespace
