' Lets a user list, add, copy, edit, delete and open the status screen for the current hospital's
' transmitters. Each TransmitterConfig XML node under the hospital's configuration is wrapped in a
' TransmitterHolder and bound to the combo box through a BindingList, so adding or removing
' holders updates the combo. Add and copy first create a config node and a database map for a new
' TransmitterID, then hand off to AddTransmitter. That method either undoes both when the
' configure dialog is cancelled, or writes the recipient row, logs an audit entry and registers
' the transmitter. Remote hospital-manager calls are retried once with a freshly created proxy
' when the first attempt throws.
Imports System.ComponentModel
Imports System.Xml
Imports Garvefen
Imports Garvefen.HL7

Public Class frmManageTransmitters
  ''' <summary>
  ''' Holders shared by every handler; the combo's DataSource is this list, so list changes and
  ''' ResetItem calls are what keep the displayed names current.
  ''' </summary>
  Dim transList As New BindingList(Of TransmitterHolder)

  Private Sub frmManageTransmitters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Dim NodeList As XmlNodeList = currentHospital.configurationNode.SelectNodes("TransmitterConfig")

    For Each transNode As XmlNode In NodeList
      transList.Add(New TransmitterHolder(transNode))
    Next

    cmbTransmitters.DataSource = transList
    ' Index 0 is set only when nodes exist, because selecting an entry in an empty combo would
    ' fail.
    If NodeList.Count > 0 Then cmbTransmitters.SelectedIndex = 0
    lblHospitalName.Text = currentHospital.Name
  End Sub

  Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
    Close()
  End Sub

  Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
    Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Manage_Transmitters_Form.htm")
  End Sub

  ''' <summary>
  ''' After OK, the dialog's recipient text is written to InterfaceOutboundRecipients keyed by the
  ''' node's TransmitterID. The holder's name is then reread and ResetItem redraws that entry, since
  ''' the display name may have changed.
  ''' </summary>
  Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
    If cmbTransmitters.SelectedIndex <> -1 Then
      Dim EditTrans As New frmConfigureTransmitter
      Dim selTrans = CType(cmbTransmitters.SelectedItem, TransmitterHolder)
      EditTrans.TransmitterNode = selTrans.Node
      If EditTrans.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        Dim sqlstring = "UPDATE InterfaceOutboundRecipients SET Recipient = " & GenericADO.SQLStr(EditTrans.Recipient.Text) & " WHERE TransID = " & GenericADO.SQLStr(selTrans.Node.SelectSingleNode("TransmitterID").InnerText)
        Dim rtn = New HL7ADO(currentHospital.ConnectionString).ExecNonQuery(sqlstring, Nothing, 30)
        selTrans.ResetName()
        transList.ResetItem(cmbTransmitters.SelectedIndex)
      End If
    Else
      MsgBox("You must first select a transmitter.")
    End If
  End Sub

  Private Sub cmdTransmitterStatus_Click(sender As Object, e As EventArgs) Handles cmdTransmitterStatus.Click
    ' An invalid hospital stops here with its reason, before any remote call is attempted.
    If currentHospital.IsValid = False Then
      MsgBox("This hospital's transmitter cannot be started due to the following error:" & vbCrLf & vbCrLf & currentHospital.IsValidReason & "." & vbCrLf & vbCrLf & _
             "Attempting to restart the service and interface manager may correct this problem.  Please contact Garvefen if this problem continues to occur.")
      Exit Sub
    End If
    If cmbTransmitters.SelectedIndex <> -1 Then
      Dim TransID = CType(cmbTransmitters.SelectedItem, TransmitterHolder).FindID

      Me.Cursor = Cursors.WaitCursor
      Dim initialized As Boolean = False
      ' The first call uses the existing proxy. If it throws, a new proxy is built and the call
      ' repeated once. If that also fails, the status form opens in log-view-only mode and the
      ' handler returns.
      Try
        initialized = hManager.IsHospitalInitialized(currentHospital.HospitalID)
      Catch ex As Exception
        'It's possible the IHospitalManager 'client' isn't connected, or that this hospital hasn't been initialized yet on the server.
        Try
          hManager = CType(RemotingHelper.CreateProxy(GetType(IHospitalManager)), IHospitalManager)
          initialized = hManager.IsHospitalInitialized(currentHospital.HospitalID)
        Catch serviceException As Exception
          Me.Cursor = Cursors.Default
          MsgBox("The Interface Process is not currently running or a firewall is blocking access." & vbCrLf & vbCrLf & "This screen will load in 'log view only' mode; you will not be able to start or stop the transmitter, and you will not have access to realtime logging, but you will be able to view historic logs.")
          Dim TransMainV2 As frmTransmitterMain
          TransMainV2 = New frmTransmitterMain()
          TransMainV2.TransmitterID = TransID
          TransMainV2.LogViewOnly = True
          TransMainV2.ShowDialog()
          TransMainV2.Dispose()
          Exit Sub
        End Try
      End Try
      Me.Cursor = Cursors.Default

      ' A reachable process that has not initialized this hospital still opens the form, but
      ' LogViewOnly becomes True.
      If (initialized = False) Then
        MsgBox("The selected hospital has not been initialized yet on the Interface Process." & vbCrLf & vbCrLf & "This screen will load in 'log view only' mode; you will not be able to start or stop the transmitter, and you will not have access to realtime logging, but you will be able to view historic logs.")
      End If
      Dim TransMain As frmTransmitterMain
      TransMain = New frmTransmitterMain()
      TransMain.LogViewOnly = Not initialized
      TransMain.TransmitterID = TransID
      TransMain.ShowDialog()
      TransMain.Dispose()
    Else
      MsgBox("You must first select a transmitter.")
    End If
  End Sub

  ''' <summary>
  ''' Precondition: TransNode is already a child of the hospital configuration and a map already
  ''' exists for its TransmitterID. A non-empty CopyFrom switches the audit entry from ADD to COPY.
  ''' </summary>
  Private Sub AddTransmitter(ByVal ado As HL7ADO, ByVal TransNode As XmlNode, Optional CopyFrom As String = "")
    Dim NewTrans As New frmConfigureTransmitter
    NewTrans.TransmitterNode = TransNode
    NewTrans.IsNewTransmitter = True
    ' Any result other than OK rolls back the caller's work by removing the node and deleting the
    ' map found for its TransmitterID.
    If NewTrans.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
      'Delete the record since it was not confirmed...
      Me.Cursor = Cursors.WaitCursor
      currentHospital.configurationNode.RemoveChild(TransNode)
      Dim trMap = ado.GetTransmitterMap(currentHospital.HospitalID, currentHospital.GetApplicationFields, TransNode.SelectSingleNode("TransmitterID").InnerText)
      ado.DeleteMap(trMap.MapID)
      Me.Cursor = Cursors.Default
    Else
      Me.Cursor = Cursors.WaitCursor
      Dim tHold = New TransmitterHolder(TransNode)
      transList.Add(tHold)
      ' Selecting the last index shows the holder just appended.
      cmbTransmitters.SelectedIndex = transList.Count - 1

      ' TransmissionType text is inserted unquoted into the DataType column and Condition is the
      ' string 'TRUE'; SendItems is inserted as an empty string.
      Dim sqlstring = "INSERT INTO InterfaceOutboundRecipients (TransID, Recipient, DataType, Condition, Active, HospitalID, SendItems)"
      sqlstring = sqlstring & " VALUES(" & GenericADO.SQLStr(TransNode.SelectSingleNode("TransmitterID").InnerText) & ", " & GenericADO.SQLStr(NewTrans.Recipient.Text)
      sqlstring = sqlstring & ", " & TransNode.SelectSingleNode("TransmissionType").InnerText & ", 'TRUE', " & GenericADO.SQLBool(True, ado.IsSQLProvider) & ", " & GenericADO.SQLStr(currentHospital.HospitalID) & ", '')"
      ado.ExecNonQuery(sqlstring, Nothing, 30)
      Dim newTr = New HL7Transmitter(TransNode, currentHospital)
      If CopyFrom = "" Then
        Audit.AddLogEntry(currentHospital.Name, newTr.DisplayName, "ADD")
      Else
        Audit.AddLogEntry(currentHospital.Name, newTr.DisplayName, "COPY", "From", CopyFrom, "")
      End If

      ' On an error the recipient row and config node stay in place, but the transmitter is not
      ' added to the hospital's list or reloaded remotely.
      If newTr.HasError Then
        Me.Cursor = Cursors.Default
        MsgBox(newTr.ErrorMessage)
      Else
        currentHospital.Transmitters.Add(newTr)
        ' Reload failures are ignored so the add completes even when the remote process cannot be
        ' reached.
        Try
          hManager.ReloadTransmitter(currentHospital.HospitalID, tHold.FindID)
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Default
      End If
    End If
  End Sub

  Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click

    Dim selForm As New frmSelectDataType
    If selForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 'we are adding an item here
      'First, check to see if a transmitter of this type already exists.
      Dim TransNode As XmlNode
      ' Only one Note-type transmitter is allowed. Existing nodes are compared by their
      ' TransmissionType text against the enum's integer written as a string.
      If CType(selForm.SelectedMap, HL7Map).TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
        For Each docTrans As Xml.XmlNode In currentHospital.TransmitterNodes
          If docTrans.SelectSingleNode("TransmissionType").InnerText = CStr(CInt(HL7Enumerations.TransmissionTypeEnum.Note)) Then
            MsgBox("Only one recipient with the Documents data type allowed.")
            Exit Sub
          End If
        Next
      End If

      ' The node is created before the dialog runs so it has a TransmitterID to key the map by.
      TransNode = currentHospital.AddTransmitterToConfig()
      Me.Cursor = Cursors.WaitCursor

      TransNode.SelectSingleNode("TransmissionType").InnerText = CInt(CType(selForm.SelectedMap, HL7Map).TransmissionType).ToString()
      TransNode.SelectSingleNode("DataType").InnerText = CType(selForm.SelectedMap, HL7Map).Name
      Dim ado = New HL7ADO(currentHospital.ConnectionString)
      ' The map is created against the new TransmitterID before AddTransmitter shows the dialog;
      ' this is why a cancel there must delete it.
      ado.CreateMap(selForm.SelectedMap, currentHospital.HospitalID, currentHospital.GetApplicationFields, TransNode.SelectSingleNode("TransmitterID").InnerText)
      currentHospital.RefreshMaps()

      Me.Cursor = Cursors.Default
      AddTransmitter(ado, TransNode)
    End If
  End Sub

  Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
    If cmbTransmitters.SelectedIndex = -1 Then
      MsgBox("You must first select a transmitter.")
      Exit Sub
    End If

    Dim seltrans = CType(cmbTransmitters.SelectedItem, TransmitterHolder)
    If MsgBox("Are you sure you want to delete transmitter " & seltrans.Name & "?  THIS ACTION CANNOT BE UNDONE!", MsgBoxStyle.YesNo, "Confirm Delete") = MsgBoxResult.Yes Then
      Me.Cursor = Cursors.WaitCursor

      Try
        ' The transmitter is stopped before its data is removed. The call is retried once with a
        ' new proxy, and any error is ignored so the delete continues when the process is down.
        hManager.StopTransmitter(currentHospital.HospitalID, seltrans.FindID)
      Catch ex As Exception
        'Possible that the  hmanager has not been initialized or is in a disconnected state...
        Try
          hManager = CType(RemotingHelper.CreateProxy(GetType(IHospitalManager)), IHospitalManager)
          hManager.StopTransmitter(currentHospital.HospitalID, seltrans.FindID)
        Catch exemp As Exception
          'Best to just ignore any error here....
        End Try
      End Try
      Audit.AddLogEntry(currentHospital.Name, seltrans.Name, "DELETE")
      'Find out what type this is...
      Dim TransType As HL7.HL7Enumerations.TransmissionTypeEnum = CType(seltrans.Node.SelectSingleNode("TransmissionType").InnerText, Integer)

      currentHospital.configurationNode.RemoveChild(seltrans.Node)
      transList.Remove(seltrans)

      Dim ado = New HL7ADO(currentHospital.ConnectionString)
      ' The ID is read from the node after RemoveChild; the detached node still holds its
      ' children.
      Dim transStr = seltrans.Node.SelectSingleNode("TransmitterID").InnerText
      Dim tMap = ado.GetTransmitterMap(currentHospital.HospitalID, currentHospital.GetApplicationFields, transStr)
      ' Maps for this TransmitterID are deleted one at a time until GetTransmitterMap returns
      ' Nothing. The loop therefore ends only once every matching map has been removed.
      Do While Not tMap Is Nothing
        ado.DeleteMap(tMap.MapID)
        tMap = ado.GetTransmitterMap(currentHospital.HospitalID, currentHospital.GetApplicationFields, transStr)
      Loop
      'Delete the association with this transmitter and addressee
      ado.ExecNonQuery("DELETE FROM InterfaceOutboundRecipients WHERE TransID = " & GenericADO.SQLStr(transStr), Nothing, 30)
      'Mark the addressee as deleted in the two Items tables
      Select Case TransType
        ' Only Immunization and Problem transmitters have their item rows marked; other types
        ' leave existing item rows untouched.
        Case HL7.HL7Enumerations.TransmissionTypeEnum.Immunization
          ado.ExecNonQuery("UPDATE InterfaceOutboundImmunizations SET Recipient = Recipient + ' (DELETED)' WHERE TransID = " & GenericADO.SQLStr(transStr), Nothing, 30)
        Case HL7.HL7Enumerations.TransmissionTypeEnum.Problem
          ado.ExecNonQuery("UPDATE InterfaceOutboundProblems SET Recipient = Recipient + ' (DELETED)' WHERE TransID = " & GenericADO.SQLStr(transStr), Nothing, 30)
      End Select
      Dim errMsg As String = ""
      ' The config file is saved only on this path. On failure the message is shown and the
      ' handler returns with the in-memory removal already done.
      If (Config.SaveConfigFile(errMsg) = False) Then
        Me.Cursor = Cursors.Default
        MsgBox(errMsg)
        Exit Sub
      End If
      Me.Cursor = Cursors.Default
    End If
  End Sub

  Private Sub cmdCopyTransmitter_Click(sender As Object, e As EventArgs) Handles cmdCopyTransmitter.Click
    If cmbTransmitters.SelectedIndex = -1 Then
      MsgBox("You must first select a transmitter.")
      Exit Sub
    End If

    ' Copying a Note transmitter is refused for the same one-per-hospital rule as adding.
    If CType(cmbTransmitters.SelectedItem, TransmitterHolder).Node.SelectSingleNode("TransmissionType").InnerText = CStr(CInt(HL7Enumerations.TransmissionTypeEnum.Note)) Then
      MsgBox("Only one recipient with the Documents data type allowed.")
      Exit Sub
    End If

    Me.Cursor = Cursors.WaitCursor
    Dim TransNode = currentHospital.AddTransmitterToConfig()
    Dim selTrans = CType(cmbTransmitters.SelectedItem, TransmitterHolder)
    ' Every child's text except TransmitterID is copied, so the copy keeps its own new ID. Each
    ' source child name must already exist in the new node, or SelectSingleNode returns Nothing
    ' and the assignment fails.
    For Each selNode As XmlNode In selTrans.Node.ChildNodes
      If selNode.Name <> "TransmitterID" Then
        TransNode.SelectSingleNode(selNode.Name).InnerText = selNode.InnerText
      End If
    Next

    Dim ado = New HL7ADO(currentHospital.ConnectionString)
    Dim tMap = ado.GetTransmitterMap(currentHospital.HospitalID, currentHospital.GetApplicationFields, selTrans.Node.SelectSingleNode("TransmitterID").InnerText)
    ' The source map is reused as a template. MapID is reset to 0 and TransmitterID is pointed at
    ' the new node before saving, so the saved map belongs to the copy rather than the source.
    tMap.MapID = 0
    tMap.TransmitterID = TransNode.SelectSingleNode("TransmitterID").InnerText
    ado.SaveMap(tMap)
    currentHospital.RefreshMaps()

    Me.Cursor = Cursors.Default
    ' The source's display name becomes CopyFrom, which selects the COPY audit entry in
    ' AddTransmitter.
    AddTransmitter(ado, TransNode, selTrans.Name)
  End Sub

  ''' <summary>
  ''' Wraps one transmitter config node and caches its display name for the combo.
  ''' </summary>
  Private Class TransmitterHolder
    Public Node As XmlNode
    Public Name As String = ""

    Public Sub New(ByVal TransmitterNode As XmlNode)
      Node = TransmitterNode
      ResetName()
    End Sub

    ''' <summary>
    ''' A missing DisplayName node gives an empty name instead of an error.
    ''' </summary>
    Public Sub ResetName()
      Dim DispNode = Node.SelectSingleNode("DisplayName")
      If DispNode Is Nothing Then
        Name = ""
      Else
        Name = DispNode.InnerText
      End If
    End Sub

    ''' <summary>
    ''' Parses the TransmitterID text as a Guid on each call; a missing node or non-GUID text
    ''' throws.
    ''' </summary>
    Public Function FindID() As Guid
      Dim TransNode = Node.SelectSingleNode("TransmitterID")
      Return New Guid(TransNode.InnerText)
    End Function

    ''' <summary>
    ''' The combo shows ToString, so this cached name is what the user sees until ResetName runs.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return Name
    End Function
  End Class

End Class
