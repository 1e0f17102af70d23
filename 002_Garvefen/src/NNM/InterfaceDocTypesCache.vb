' Keeps the InterfaceDocTypes table in a shared field so it is read from the database only once,
' on first access, and not again until ClearCodes discards it. Doc_Type_Can_Send filters that
' cached table by NoteTypeID and reports the matching row's Enabled flag.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports Microsoft.VisualBasic


Namespace NNM
Public Class InterfaceDocTypesCache

    ''' <summary>
    ''' Nothing is reloaded here; the next read of dtInterfaceDocTypes sees the empty field and
    ''' fetches the table again.
    ''' </summary>
    Public Shared Sub ClearCodes()
        _dtInterfaceDocTypes = Nothing
    End Sub

    Private Shared Property dtInterfaceDocTypes() As System.Data.DataTable
        Get
            If _dtInterfaceDocTypes Is Nothing Then
                ' The backing field itself is passed, so CreateAndFillDt can fill it and later
                ' reads skip the query.
                CreateAndFillDt("SELECT * FROM InterfaceDocTypes", _dtInterfaceDocTypes, CnGetTransaction())
            End If

            Return _dtInterfaceDocTypes
        End Get
        Set(ByVal value As System.Data.DataTable)
            _dtInterfaceDocTypes = value
        End Set
    End Property

    Private Shared _dtInterfaceDocTypes As DataTable

    ''' <summary>
    ''' Save table for asking if an internal InterfaceHeader.DocType = xml "doc type" flag (currently SILD, INVE, or CRME) is sendable
    ''' </summary>
    ''' <param name="internalDocType">The InterfaceHeader.DocType value</param>
    Public Shared Function Doc_Type_Can_Send(ByVal internalDocType As String) As Boolean

        Dim dv As New DataView(dtInterfaceDocTypes)
        Dim f As String = "NoteTypeID = " & SQLStr(internalDocType)

        dv.RowFilter = f

        ' An unknown doc type throws instead of returning False, so a missing row cannot be
        ' mistaken for a disabled one.
        If dv.Count = 0 Then
            Throw New KeyNotFoundException("Could not find note type: " & internalDocType & " in Doc_Type_Can_Send.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        ' If several rows match, only the first one's Enabled value is used.
        Return DbBool(dv(0)("Enabled"))

    End Function

End Class
End Namespace
