Namespace Flowsheet

''' <summary>
''' Flowsheet tab button (New, Revise, Save, Cancel ...) that carries the grid definition it acts
''' on, so one click handler serves the buttons of every grid.
''' </summary>
Public Class ISOFSButton
    Inherits ISOButton

    Private _associatedGrid As mdlGridDefinition

    Public Property AssociatedGrid() As mdlGridDefinition
        Get
            Return _associatedGrid
        End Get
        Set(ByVal value As mdlGridDefinition)
            _associatedGrid = value
        End Set
    End Property

End Class

End Namespace
