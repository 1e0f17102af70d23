' Holds table and column names as single-quoted, comma-separated constants, a shape that fits
' inside a SQL IN (...) list. With no access modifier, the module is Friend.
Namespace NNM
Module modDataRange

	''' <summary>
	''' Extra spaces inside the literal do no harm in an IN list, since only the quoted items
	''' matter.
	''' </summary>
	Public Const NonFlowsheetDataRangeTables As String = "'Bili', 'CBC', 'EyeExam', " & _
														 "'LFTs', " & _
														 " 'NeoProfile', 'NrsBloodGases', 'Urinalysis'"

	'Non-Flowsheet table data range must also exclude 'PatientID', 'AdmitID' 'Revision' 'NrsBloodGasesID'
	Public Const DataRangeExcludeList As String = "'PatientID', 'AdmitID', 'Revision', 'NrsBloodGasesID', 'NrsVitalsID'," & _
		"'L1Electrolytes', 'L2Electrolytes', 'L3Electrolytes', 'L2Protein', 'L3Protein'," & _
		"'LipidsPercentage'," & _
		"'NextExamIn', " & _
		"'ReminderIDFullfilled','ReminderIDGenerated'," & _
		"'InfantO2TherapyRunID','InfantO2TherapyRunDetailsID', " & _
		"'NrsVitals1ID', " & _
        "'ArtSyst', 'ArtDias', 'ArtMean', " & _
        "'UACSyst', 'UACDias', 'UACMean', " & _
        "'CuffSyst', 'CuffDias', 'CuffMean', 'NrsWoundsID'"

End Module
End Namespace
