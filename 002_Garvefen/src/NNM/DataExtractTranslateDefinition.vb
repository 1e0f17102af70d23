' Maps a data point code to the table columns and categories its values are read from. The
' constructor lower-cases the code, selects a fixed set of AddField calls for it, and fills
' Entries in call order. Codes that match no case raise an ArgumentException, so every instance
' holds at least one entry when construction returns. Callers read the result through Entries, and
' its setter can replace the list afterwards.
Option Explicit On
Option Strict On

Namespace NNM
Public Class DataExtractTranslateDefinition

    ''' <summary>
    ''' Pairs a category identifier and its display text with the table and column that hold the
    ''' value.
    ''' </summary>
    Public Structure Entry
        Public CategoryDesc As String
        Public CategoryID As String
        Public TableName As String
        Public ColumnName As String
    End Structure

    Private _DataPointCodeID As String
    Public Property DataPointCodeID() As String
        Get
            Return _DataPointCodeID
        End Get
        Set(ByVal value As String)
            _DataPointCodeID = value
        End Set
    End Property

    ''' <summary>
    ''' Created with the instance so the constructor's AddField calls have a list to append to.
    ''' </summary>
    Private _Entries As New List(Of Entry)
    Public Property Entries() As List(Of Entry)
        Get
            Return _Entries
        End Get
        Set(ByVal value As List(Of Entry))
            _Entries = value
        End Set
    End Property

    Public Sub New(ByVal DataPointCodeID As String)
        Me.DataPointCodeID = DataPointCodeID

        ' LCase makes matching case-insensitive. For example, "UACDays" becomes "uacdays" and gets
        ' the IVSite entry, then the WoundSite entry. The "-NC" labels go through LCase too, so
        ' their mixed-case spelling still matches lower-cased input.
        Select Case LCase(DataPointCodeID)
            Case "sleepapneadays" : Me.AddField("ABsActivity", "Sleeping Activity", "NrsABs", "Activity") : Me.AddField("RespiratoryPattern", "Apneic Pattern", "NrsABs", "RespPattern")
            Case "uacdays", "uvcdays", "pcvcdays", "lineinplace", "cvldays" : Me.AddField("IVSite", "Site", "NrsIVEntries", "Site") : Me.AddField("WoundSite", "Site", "NrsWounds", "Location")
            Case "isolettedays" : Me.AddField("TempEnv", "Isolette", "NrsVitals1", "TempEnvID")
            Case "bloodstooldays", "bloodstooldaysdiscrete" : Me.AddField("StoolType", "Bloody Stool", "NrsOutputs", "StoolType")

            Case LCase("DiapersStool-NC") : Me.AddField("StoolCollected", "Stool Source", "NrsOutputs", "StoolSource")
            Case LCase("DiapersUrine-NC") : Me.AddField("UrineCollected", "Urine Source", "NrsOutputs", "UrineSource")
            Case LCase("DiapersTotal-NC") : Me.AddField("UrineCollected", "Urine Source", "NrsOutputs", "UrineSource") : Me.AddField("StoolCollected", "Stool Source", "NrsOutputs", "StoolSource")

            Case LCase("StoolLastDiaper-NC") : Me.AddField("StoolCollected", "Stool Source", "NrsOutputs", "StoolSource")
            ' Uses the same StoolSource column as the other stool codes, but with the description
            ' "Ostomy".
            Case LCase("StoolOstomyMl-NC") : Me.AddField("StoolCollected", "Ostomy", "NrsOutputs", "StoolSource")

            Case Else : Throw New ArgumentException("'" & DataPointCodeID & "' does not match a valid item.   This should not have happened.  Please contact Garvefen Technical Support and report this error.", "DataPointCodeID")
        End Select

    End Sub

    ''' <summary>
    ''' CategoryID comes before CategoryDesc here, the reverse of the field order in Entry.
    ''' </summary>
    Private Sub AddField(ByVal CategoryID As String, ByVal CategoryDesc As String, ByVal TableName As String, ByVal ColumnName As String)
        ' Entry is a structure, so no New is needed, and Add stores a copy of the filled value.
        Dim Entry As Entry
        Entry.CategoryDesc = CategoryDesc
        Entry.CategoryID = CategoryID
        Entry.TableName = TableName
        Entry.ColumnName = ColumnName
        Me.Entries.Add(Entry)
    End Sub

End Class
End Namespace
