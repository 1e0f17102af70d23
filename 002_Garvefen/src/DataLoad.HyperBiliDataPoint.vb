' Holds one bilirubin data point: a TBili value with the Hour, GA, neuro-risk flag and transfusion
' flag it belongs to. The constructor sets every property once. Note that its argument order
' differs from the property order.
Imports CDS.BaseGrid
Imports Garvefen.CHDRDO
Imports Garvefen.NNM
Imports Garvefen.NPE
Imports Infragistics.Win.UltraWinTree
Imports C1.Win.C1TrueDBGrid

Partial Public Class DataLoad

	Public Class HyperBiliDataPoint
		Public Property GA As Integer
		Public Property HasNeuroRisk As Boolean
		Public Property TBili As Decimal
		Public Property IsTransfusion As Boolean
		Public Property Hour As Integer
		''' <summary>
		''' The isTransfusionLimit argument is stored in IsTransfusion, and tBili comes last.
		''' Callers must pass values by position in this order, not in the order the properties are
		''' declared.
		''' </summary>
		Public Sub New(GestAge As Integer, hasNeuroRisk As Boolean, isTransfusionLimit As Boolean, Hour As Integer, tBili As Decimal)
			Me.GA = GestAge
			Me.HasNeuroRisk = hasNeuroRisk
			Me.TBili = tBili
			Me.IsTransfusion = isTransfusionLimit
			Me.Hour = Hour
		End Sub
	End Class

End Class
