' Contract for hosts of the clinical data menu: infant, working time and refresh hooks.
Namespace NNM
Public Interface ISupportsClinicalDataMenu
Function GetInfantForClinicalDataMenu() As NNMInfant
Function GetWorkingDateTime() As DateTime
Sub BuildClinicalDataMenus()
Sub RefreshRemindersButton()
Sub RefreshPatientInfo()
Sub AfterClinicalDataMenuItemCalled()
End Interface
End Namespace
