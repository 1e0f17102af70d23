Namespace Flowsheet

''' <summary>
''' Splitter panel of the grid designers; adds nothing to C1SplitterPanel.
''' </summary>
Public Class ISOSplitterPanel
    Inherits C1.Win.C1SplitContainer.C1SplitterPanel

End Class

End Namespace
