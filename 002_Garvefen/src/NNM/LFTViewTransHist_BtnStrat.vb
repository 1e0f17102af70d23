' Shows and handles the button that opens lab text for the current LFT entry. The constructor ties
' the button's visibility to the LFT manager's entity changes and wires its Click to the handler.
' The button is visible only while the LFT entity has a non-empty HL7SessionNum. On click, the
' handler builds one text from the LFT entity's report, then adds the bili and neo profile reports
' when those managers hold entities. It shows that text in a modal viewer.
Namespace NNM
Public Class LFTViewTransHist_BtnStrat

#Region "Declarations"

    Private _ctlMgrLFTs As NNMCtlManager
    Private _ctlMgrBili As NNMCtlManager
    Private _ctlMgrNeoProfile As NNMCtlManager
    ''' <summary>
    ''' The button is created elsewhere; this class only sets its Visible property and handles its
    ''' Click.
    ''' </summary>
    Private _cmdViewTransferHist As Button

#End Region

#Region "Constructor"

    Public Sub New(ByVal ctlMgrLFTs As NNMCtlManager, ByVal ctlMgrBili As NNMCtlManager, _
        ByVal ctlMgrNeoProfile As NNMCtlManager, ByVal cmdViewTransferHist As Button)
        Me._ctlMgrLFTs = ctlMgrLFTs
        Me._ctlMgrBili = ctlMgrBili
        Me._ctlMgrNeoProfile = ctlMgrNeoProfile
        Me._cmdViewTransferHist = cmdViewTransferHist

        ' Only the LFT manager drives visibility, so entity changes in the bili or neo profile
        ' managers never re-toggle the button.
        AddHandler _ctlMgrLFTs.AfterEntityChange, AddressOf ToggleViewTransferHist
        AddHandler Me._cmdViewTransferHist.Click, AddressOf cmdViewTransferHist_Click
    End Sub

#End Region

#Region "Event Procedures"

    Private Sub cmdViewTransferHist_Click(sender As Object, e As EventArgs)
        ' Relies on the LFT manager holding an entity, which ToggleViewTransferHist ensures by
        ' hiding the button whenever an entity change leaves it empty.
        Dim lft As mdlPTDataBase = _ctlMgrLFTs.Entity
        Dim form As Flowsheet.frmInterfaceFileViewer
        ' A non-empty PrevSpecIDs selects the viewer constructor that also receives a partial
        ' transmission history message built from those IDs; otherwise only the infant is passed.
        If lft.FieldStr("PrevSpecIDs").Length > 0 Then
            form = New Flowsheet.frmInterfaceFileViewer(lft.Infant, modLabInterface.ParticalTransHistMsg(lft.FieldStr("PrevSpecIDs")), _
                "Partial Transmission History")
        Else
            form = New Flowsheet.frmInterfaceFileViewer(lft.Infant)
        End If
        Dim strLabTextMsg As String = ""
        ' Each section is a header (spec type plus ISO date-time combined from DataDate and
        ' DataTime), a dashed rule, then the report from GenerateReport.
        Dim strPrimaryLabText As String = "Lab Text for " & modLabInterface.LabToSpecType(lft) & " " & ToStrISODateTimeFmt(NDDateTime.DateAndTime(lft.FieldDate("DataDate"), lft.FieldDate("DataTime"))) & _
            vbNewLine & "-------------------------------------------------------------------" & vbNewLine & _
             modLabInterface.GenerateReport(lft, True)
        strLabTextMsg = strLabTextMsg & strPrimaryLabText
        Dim strBiliLabText As String = ""
        ' lft is reused for the optional entities, and sections are appended in the order LFT,
        ' bili, neo profile. For example, with only a bili entity, the text is the LFT section, a
        ' blank line, then the bili section.
        If _ctlMgrBili.Entity IsNot Nothing Then
            lft = _ctlMgrBili.Entity
            strBiliLabText = "Lab Text for " & modLabInterface.LabToSpecType(lft) & " " & ToStrISODateTimeFmt(NDDateTime.DateAndTime(lft.FieldDate("DataDate"), lft.FieldDate("DataTime"))) & _
           vbNewLine & "-------------------------------------------------------------------" & vbNewLine & _
            modLabInterface.GenerateReport(lft, True)
            strLabTextMsg = strLabTextMsg & vbNewLine & vbNewLine & strBiliLabText
        End If
        Dim strNeoProfileLabText As String = ""
        If _ctlMgrNeoProfile.Entity IsNot Nothing Then
            lft = _ctlMgrNeoProfile.Entity
            strNeoProfileLabText = "Lab Text for " & modLabInterface.LabToSpecType(lft) & " " & ToStrISODateTimeFmt(NDDateTime.DateAndTime(lft.FieldDate("DataDate"), lft.FieldDate("DataTime"))) & _
           vbNewLine & "-------------------------------------------------------------------" & vbNewLine & _
             modLabInterface.GenerateReport(lft, True)
            strLabTextMsg = strLabTextMsg & vbNewLine & vbNewLine & strNeoProfileLabText
        End If
        form.Text = "Lab Text"
        form.txtMsg.Text = strLabTextMsg
        ' ShowDialog is modal, so the click handler returns only after the viewer is closed.
        form.ShowDialog()
    End Sub

#End Region

#Region "Helper Functions"

    Private Sub ToggleViewTransferHist(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctlMgr As NNMCtlManager
        ' The cast assumes an NNMCtlManager sender; the only subscription is the LFT manager's
        ' AfterEntityChange.
        ctlMgr = CType(sender, NNMCtlManager)
        If ctlMgr.Entity IsNot Nothing Then
            If ctlMgr.Entity.FieldStr("HL7SessionNum").Length > 0 Then
                Me._cmdViewTransferHist.Visible = True
            Else
                Me._cmdViewTransferHist.Visible = False
            End If
        Else
            Me._cmdViewTransferHist.Visible = False
        End If
    End Sub

#End Region

End Class
End Namespace
