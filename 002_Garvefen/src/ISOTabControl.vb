''' <summary>
''' Thin subclasses of the ComponentOne docking tab and tab page that add no behaviour of their own.
''' </summary>
Public Class ISOTabControl
    Inherits C1.Win.C1Command.C1DockingTab

End Class
Public Class ISOTabPage
    Inherits C1.Win.C1Command.C1DockingTabPage
End Class
