' Holds the free-text comment for a pregnancy as a model built on mdlPTDataBase. The constructor
' keeps the seed's infant, whose mother and pregnancy models supply the two keys that Commit
' writes in just before the base commit. The Field setter turns a DBNull comment into an empty
' string, and SetDefaultValues starts the comment empty.
Namespace NNM
Public Class mdlPregnancyComments
    Inherits mdlPTDataBase

    Private Property MyParentInfant As NNMInfant

    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
        MyParentInfant = seed.Infant
    End Sub

    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As Object)
            ' Names are lower-cased first, so "Comments" in any casing reaches the DBNull mapping.
            Select Case FieldName.ToLower
                Case "comments"
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set

    End Property

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        Field("comments") = ""

    End Sub
    Public Overrides Function Commit() As Boolean
        'Make sure the key fields are set here.
        Field("MotherID") = MyParentInfant.motherModel("MotherID")
        Field("PregnancyID") = MyParentInfant.PregnancyModel("PregnancyID")
        ' Both keys are assigned before the base commit, replacing any values this model held with
        ' the parent's current ones.
        Return MyBase.Commit
    End Function

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then
            Return False
        End If

        'If no changes have been made, then don't let the update happen.
        If Not Me.HasChanges Then
            Return True
        End If

        ' Comments have no checks of their own, so any entry that passes the base validation is
        ' accepted.
        Return True
    End Function
    'This function should be overriden in most database class extensions
    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            Return New List(Of String) From {"updatedby", "updatedon"}
        End Get
    End Property

End Class
End Namespace
