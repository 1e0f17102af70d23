' Holds one node of a checklist or score task tree, with its child nodes, and moves that tree
' between a DataTable, the TaskResultCodes database table, XML and audit text. Loading, copying,
' saving, exporting, importing, searching and auditing all recurse through the Children list in
' preorder. The property setters keep some flags consistent with each other: Checkable and
' Editable exclude each other, and a checkable radio parent is forced to IndOfChildren. The two
' attribute classes use Match for loose comparison, one by overlapping flag bits and one by shared
' type names.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Data.Common

Namespace NNM.ChecklistTool
''' <summary>
''' Tags a property with one or more TaskNodePropertiesFlags bits so it can be compared with other
''' tags through Match.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TaskNodePropertyAttribute
    Inherits Attribute
    Private propFlags As TaskNodePropertiesFlags
    Public Sub New(ByVal prop As TaskNodePropertiesFlags)
        Me.propFlags = prop
    End Sub
    ''' <summary>
    ''' Two tags match when their flag sets share at least one bit, not when they are equal. Caption
    ''' Or Score matches Score, but a tag built with no bits set matches nothing, not even itself.
    ''' </summary>
    Public Overrides Function Match(ByVal obj As Object) As Boolean
        If TypeOf obj Is TaskNodePropertyAttribute Then
            Dim other As TaskNodePropertyAttribute = DirectCast(obj, TaskNodePropertyAttribute)
            Return (Me.propFlags And other.propFlags) <> 0
        End If
        Return False
    End Function
End Class

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TaskNodeSettings
    ''' <summary>
    ''' Only the Caption setter enforces this limit; the constructors and ImportFromXML assign
    ''' m_Caption directly.
    ''' </summary>
    Public Const MaxCaptionLength As Integer = 200

    ''' <summary>
    ''' -1 marks a node with no database row yet; WriteToDatabase finds no row for it and replaces
    ''' it with a new ID.
    ''' </summary>
    Private m_ID As Int32 = -1
    Private m_Caption As String
    ''' <summary>
    ''' Owned by this node; the copy constructor clones each child, so a copy and its source never
    ''' share child nodes.
    ''' </summary>
    Private m_Children As New List(Of TaskNodeSettings)
    Private m_Score As Double
    Private m_ChildrenRadio As Boolean
    Private m_Checkable As Boolean = True
    Private m_AllowNA As Boolean = True
    Private m_IsMultiAction As Boolean = False
    Private m_Editable As Boolean = False
    Private m_CollapseIfNA As Boolean = False
    Private m_IndOfChildren As Boolean = False
    Private m_AllowChildrenToMove As Boolean = False
    Private m_PrintWithParent As Boolean = False

    <Browsable(False)> Public ReadOnly Property ID() As Int32
        Get
            Return m_ID
        End Get
    End Property

    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.Caption), Editor(GetType(LongStringEditor), GetType(UITypeEditor)), DisplayName("Node Caption")> Public Property Caption() As String
        Get
            Return m_Caption
        End Get
        Set(ByVal value As String)
            ' The value must not be Nothing, since .Length is read first. A 250-character caption
            ' shows the message and keeps only the first 200 characters.
            If value.Length > MaxCaptionLength Then
                modMsgBox.MsgBox("Caption cannot be longer than " & MaxCaptionLength.ToString & " characters. The caption has been truncated to fit.", MsgBoxStyle.OkOnly, "Error Message")
                m_Caption = value.Substring(0, MaxCaptionLength)
            Else
                m_Caption = value
            End If
        End Set
    End Property
    <Browsable(False)> Public ReadOnly Property Children() As List(Of TaskNodeSettings)
        Get
            Return m_Children
        End Get
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.Score)> Public Property Score() As Double
        Get
            Return m_Score
        End Get
        Set(ByVal value As Double)
            ' Stored rounded to two decimals, so 1.236 becomes 1.24; the constructors and
            ' ImportFromXML skip this rounding.
            m_Score = Math.Round(value, 2)
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.ChildrenRadio)> Public Property ChildrenRadio() As Boolean
        Get
            Return m_ChildrenRadio
        End Get
        Set(ByVal value As Boolean)
            m_ChildrenRadio = value
            ' Turning radio on for a checkable node forces IndOfChildren on; turning radio off
            ' leaves IndOfChildren as it was.
            If m_Checkable AndAlso m_ChildrenRadio Then
                m_IndOfChildren = True
            End If
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.Checkable)> Public Property Checkable() As Boolean
        Get
            Return m_Checkable
        End Get
        Set(ByVal value As Boolean)
            m_Checkable = value
            ' Checkable and Editable cannot both be true; the Editable setter applies the same
            ' rule in the other direction.
            If m_Checkable Then
                m_Editable = False
            End If
            ' Repeats the check from the ChildrenRadio setter, so the result is the same whichever
            ' of the two flags is set first.
            If m_Checkable AndAlso m_ChildrenRadio Then
                m_IndOfChildren = True
            End If
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.AllowNA)> Public Property AllowNA() As Boolean
        Get
            Return m_AllowNA
        End Get
        Set(ByVal value As Boolean)
            m_AllowNA = value
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.IsMultiAction), DisplayName("Multi-Action")> Public Property IsMultiAction() As Boolean
        Get
            Return m_IsMultiAction
        End Get
        Set(ByVal value As Boolean)
            m_IsMultiAction = value
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.Editable)> Public Property Editable() As Boolean
        Get
            Return m_Editable
        End Get
        Set(ByVal value As Boolean)
            m_Editable = value
            ' Setting Editable clears Checkable directly, so the Checkable setter's radio rule
            ' does not run here.
            If m_Editable Then
                m_Checkable = False
            End If
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.CollapseIfNA), DisplayName("Collapse if NA")> Public Property CollapseIfNA() As Boolean
        Get
            Return m_CollapseIfNA
        End Get
        Set(ByVal value As Boolean)
            m_CollapseIfNA = value
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.IndOfChildren), DisplayName("Independently Checkable")> Public Property IndOfChildren() As Boolean
        Get
            Return m_IndOfChildren
        End Get
        Set(ByVal value As Boolean)
            m_IndOfChildren = value
            ' Goes through the AllowNA property, so a node that is not independently checkable
            ' always ends up allowing NA.
            If Not value Then AllowNA = True
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.AllowChildrenToMove), DisplayName("Allow Children to Move")> Public Property AllowChildrenToMove() As Boolean
        Get
            Return m_AllowChildrenToMove
        End Get
        Set(ByVal value As Boolean)
            m_AllowChildrenToMove = value
        End Set
    End Property
    <Category("Settings"), TaskNodeProperty(TaskNodePropertiesFlags.PrintWithParent), DisplayName("Print When Parent Prints")> Public Property PrintWithParent() As Boolean
        Get
            Return m_PrintWithParent
        End Get
        Set(ByVal value As Boolean)
            m_PrintWithParent = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves the field defaults: ID -1, no caption, Checkable and AllowNA true.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Assigns fields directly, so a caption over MaxCaptionLength and an unrounded score are kept
    ''' as given.
    ''' </summary>
    Public Sub New(ByVal NCaption As String, Optional ByVal NScore As Double = 0)
        m_Caption = NCaption
        m_Score = NScore
    End Sub
    ''' <summary>
    ''' Fields are copied directly, so no setter rules run. The ID is copied too, so saving the copy
    ''' updates the same database row as the source.
    ''' </summary>
    Public Sub New(ByVal o As TaskNodeSettings)
        Try
            m_ID = o.m_ID
            m_Caption = o.m_Caption
            m_Score = o.m_Score
            m_ChildrenRadio = o.m_ChildrenRadio
            m_Checkable = o.m_Checkable
            m_AllowNA = o.m_AllowNA
            m_IsMultiAction = o.m_IsMultiAction
            m_Editable = o.m_Editable
            m_CollapseIfNA = o.m_CollapseIfNA
            m_IndOfChildren = o.m_IndOfChildren
            m_AllowChildrenToMove = o.m_AllowChildrenToMove
            m_PrintWithParent = o.m_PrintWithParent
            For Each child As TaskNodeSettings In o.m_Children
                m_Children.Add(New TaskNodeSettings(child))
            Next
        Catch ex As Exception
            ' An error ends the copy early and leaves the node partly filled; no exception reaches
            ' the caller.
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a whole subtree from one row. Dt must hold every row of the tree, because each node
    ''' looks up its own children in it by ID.
    ''' </summary>
    Public Sub New(ByVal Dr As DataRow, ByVal Dt As DataTable)
        Try
            m_ID = DbInt(Dr("TaskResultCodeID"))
            m_Caption = DbStr(Dr("TaskResultDescription"))
            m_Score = DbDbl(Dr("Score"))
            m_Checkable = DbBool(Dr("Checkable"))
            m_ChildrenRadio = DbBool(Dr("ChildrenRadio"))
            m_AllowNA = DbBool(Dr("AllowNA"))
            m_IsMultiAction = DbBool(Dr("IsMultiAction"))
            m_Editable = DbBool(Dr("Editable"))
            m_CollapseIfNA = DbBool(Dr("CollapseIfNA"))
            m_IndOfChildren = DbBool(Dr("IndOfChildren"))
            m_AllowChildrenToMove = DbBool(Dr("AllowChildrenToMove"))
            m_PrintWithParent = DbBool(Dr("PrintWithParent"))

            ' Selects the rows whose ParentResultCode equals this node's ID. For a row with ID 5,
            ' every row with ParentResultCode 5 becomes a child, in the order Select returns them,
            ' and each of those repeats the lookup.
            Dim rArray() As DataRow = Dt.Select("ParentResultCode = " & m_ID)

            For I = 0 To rArray.Count - 1
                m_Children.Add(New TaskNodeSettings(rArray(I), Dt))
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

    Public Overrides Function ToString() As String
        Return m_Caption
    End Function


    ''' <summary>
    ''' Depth-first, parent before children, returning the first node whose ID equals TID, or
    ''' Nothing when none does. Unsaved nodes all carry -1, so searching for -1 returns the first
    ''' unsaved node met.
    ''' </summary>
    Public Function FindTaskNode(ByVal TID As Integer) As TaskNodeSettings
        Try
            If m_ID = TID Then Return Me
            For Each tna As TaskNodeSettings In m_Children
                Dim tn As TaskNodeSettings = tna.FindTaskNode(TID)
                If tn IsNot Nothing Then
                    Return tn
                End If
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Inserts or updates this node's row, then saves each child with its list position as
    ''' SortOrder and this node's ID as its parent. Every saved ID is appended to IDs in preorder,
    ''' and a top-level call leaves ParentResultCode null.
    ''' </summary>
    Public Sub WriteToDatabase(ByVal TaskCodeID As String, ByVal SortOrder As Integer, ByVal IDs As List(Of Integer), Optional ByVal ParentID As Integer = -1)
        Try
            Dim da As DbDataAdapter = Nothing
            Dim Ds As New DataSet
            ' Loads the existing row for the current ID, if there is one, through an adapter that
            ' da.Update uses below.
            CreateDaAndFillDs(da, "SELECT * FROM TaskResultCodes WHERE TaskResultCodeID = " & Me.m_ID, DaCommands.dacAll, True, Ds, "TaskResultCodes", Nothing)
            Dim Dt As DataTable = Ds.Tables(0)
            Dim Dv As New DataView(Dt)
            Dim Dr As DataRowView
            ' With no row found, a new row is added and a fresh ID is written into m_ID, so later
            ' saves update that row instead of inserting again.
            If Dt.Rows.Count = 0 Then
                Dr = Dv.AddNew
                Me.m_ID = GetNewMaxID("TaskResultCodes", "TaskResultCodeID", Nothing)
                Dr("TaskResultCodeID") = Me.m_ID
            Else
                Dr = Dv(0)
            End If
            Dr("TaskCodeID") = TaskCodeID
            Dr("TaskResultDescription") = m_Caption
            Dr("SortOrder") = SortOrder
            ' Radio is stored only when CanHaveChildRadio holds; the in-memory flag keeps its
            ' value either way.
            Dr("ChildrenRadio") = m_ChildrenRadio AndAlso CanHaveChildRadio()
            Dr("Score") = Score
            If ParentID <> -1 Then
                Dr("ParentResultCode") = ParentID
            Else
                Dr("ParentResultCode") = DBNull.Value
            End If
            Dr("Checkable") = Me.Checkable
            Dr("AllowNA") = Me.AllowNA
            Dr("IsMultiAction") = Me.IsMultiAction
            Dr("Editable") = Me.Editable
            Dr("CollapseIfNA") = Me.CollapseIfNA
            Dr("IndOfChildren") = m_IndOfChildren
            Dr("AllowChildrenToMove") = Me.AllowChildrenToMove
            Dr("PrintWithParent") = Me.PrintWithParent
            Dr.EndEdit()
            ' Saved before the loop, so m_ID is final when the children store it as their
            ' ParentResultCode.
            da.Update(Dt)
            IDs.Add(Me.m_ID)
            Dim I As Integer = 0
            For Each tna As TaskNodeSettings In Me.Children
                tna.WriteToDatabase(TaskCodeID, I, IDs, Me.m_ID)
                I = I + 1
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the node has at least one child and none of those children has children of
    ''' its own. A node with two leaf children gives True; a node with no children, or with one
    ''' child that has a child, gives False.
    ''' </summary>
    Private Function CanHaveChildRadio() As Boolean
        If m_Children.Count = 0 Then Return False
        For Each TN As TaskNodeSettings In Me.Children
            If TN.Children.Count > 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends a Node element holding the caption, the score and every boolean flag, then a Nodes
    ''' element that holds the children exported the same way. The ID is not written, so XML carries
    ''' only the structure and settings.
    ''' </summary>
    Public Sub ExportToXML(ByVal Doc As Xml.XmlDocument, ByVal Parent As Xml.XmlNode)
        Try
            Dim T As Xml.XmlNode = Doc.CreateElement("Node")
            Parent.AppendChild(T)
            AddXMLTextNode(Doc, T, "Caption", m_Caption)
            ' The score is written with the current culture's number format, and ImportFromXML
            ' reads it back with CDbl, which is culture-dependent as well.
            AddXMLTextNode(Doc, T, "Score", m_Score.ToString)
            AddXmlBooleanNode(Doc, T, "ChildrenRadio", m_ChildrenRadio)
            AddXmlBooleanNode(Doc, T, "Checkable", m_Checkable)
            AddXmlBooleanNode(Doc, T, "AllowNA", m_AllowNA)
            AddXmlBooleanNode(Doc, T, "IsMultiAction", m_IsMultiAction)
            AddXmlBooleanNode(Doc, T, "Editable", m_Editable)
            AddXmlBooleanNode(Doc, T, "CollapseIfNA", m_CollapseIfNA)
            AddXmlBooleanNode(Doc, T, "IndOfChildren", m_IndOfChildren)
            AddXmlBooleanNode(Doc, T, "AllowChildrenToMove", m_AllowChildrenToMove)
            AddXmlBooleanNode(Doc, T, "PrintWithParent", m_PrintWithParent)
            Dim N As Xml.XmlNode = Doc.CreateElement("Nodes")
            For Each child As TaskNodeSettings In m_Children
                child.ExportToXML(Doc, N)
            Next
            T.AppendChild(N)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

    ''' <summary>
    ''' Caption, Score, ChildrenRadio, Checkable and AllowNA are read with a "Invalid General Task
    ''' file." message; the other flags go through ReadBooleanFromXmlElement straight into their
    ''' fields. Children are appended to the existing list, which is not cleared first.
    ''' </summary>
    Public Sub ImportFromXML(ByVal Root As Xml.XmlNode)
        Try
            m_Caption = GetStringFromXmlElement(Root, "Caption", "Invalid General Task file.")
            m_Score = CDbl(GetStringFromXmlElement(Root, "Score", "Invalid General Task file."))
            m_ChildrenRadio = GetBooleanFromXmlElement(Root, "ChildrenRadio", "Invalid General Task file.")
            m_Checkable = GetBooleanFromXmlElement(Root, "Checkable", "Invalid General Task file.")
            Me.AllowNA = GetBooleanFromXmlElement(Root, "AllowNA", "Invalid General Task file.")
            ReadBooleanFromXmlElement(Root, "IsMultiAction", m_IsMultiAction)
            ReadBooleanFromXmlElement(Root, "Editable", m_Editable)
            ReadBooleanFromXmlElement(Root, "CollapseIfNA", m_CollapseIfNA)
            ReadBooleanFromXmlElement(Root, "IndOfChildren", m_IndOfChildren)
            ReadBooleanFromXmlElement(Root, "AllowChildrenToMove", m_AllowChildrenToMove)
            ReadBooleanFromXmlElement(Root, "PrintWithParent", m_PrintWithParent)

            ' Root("Nodes") returns the first child element named Nodes; a Node without one is
            ' imported as a leaf.
            Dim tnode As Xml.XmlNode = Root("Nodes")
            If tnode IsNot Nothing Then
                For Each n As Xml.XmlNode In tnode.ChildNodes
                    ' Each child starts from the default constructor, so its ID stays -1 and
                    ' saving it later inserts a new row.
                    Dim ts As New TaskNodeSettings

                    ts.ImportFromXML(n)


                    m_Children.Add(ts)
                Next
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Each node contributes its AuditHelper text followed by two separators, then its children's
    ''' strings at Depth + 1, in preorder.
    ''' </summary>
    Public Function GenerateNNMAuditChangeString(ByVal TaskType As TaskSettings.TypeEnum, Optional ByVal Depth As Integer = 0) As String
        Try
            Dim StrOut = AuditHelper(TaskType, Depth) & NNMAuditSep & NNMAuditSep
            For Each TN As TaskNodeSettings In Children
                StrOut += TN.GenerateNNMAuditChangeString(TaskType, Depth + 1)
            Next
            Return StrOut
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same walk as the change string, but each node adds only one separator after its text.
    ''' </summary>
    Public Function GenerateNNMAuditDeleteString(ByVal TaskType As TaskSettings.TypeEnum, Optional ByVal Depth As Integer = 0) As String
        Try
            Dim StrOut = AuditHelper(TaskType, Depth) & NNMAuditSep
            For Each TN As TaskNodeSettings In Children
                StrOut += TN.GenerateNNMAuditDeleteString(TaskType, Depth + 1)
            Next
            Return StrOut
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Starts with the caption and a separator, then adds the flags that apply to the task type.
    ''' ScoreTree adds score, checkable, radio and depth; ChecklistTree adds every flag except
    ''' score. Any other type gives only the caption and separator.
    ''' </summary>
    Private Function AuditHelper(ByVal TaskType As TaskSettings.TypeEnum, ByVal Depth As Integer) As String
        Try
            Dim StrOut = m_Caption & NNMAuditSep
            Select Case TaskType
                Case TaskSettings.TypeEnum.ScoreTree
                    StrOut &= " Score: " & m_Score
                    StrOut &= " Checkable: " & m_Checkable
                    StrOut &= " ChildrenRadio: " & m_ChildrenRadio
                    ' Depth is the level below the node where the audit call started, which is 0
                    ' for that node and 1 for its direct children.
                    StrOut &= " TreeDepth: " & Depth
                Case TaskSettings.TypeEnum.ChecklistTree
                    StrOut &= " Checkable: " & m_Checkable
                    StrOut &= " AllowNA: " & m_AllowNA
                    StrOut &= " ChildrenRadio: " & m_ChildrenRadio
                    StrOut &= " TreeDepth: " & Depth
                    StrOut &= " Multi-Action: " & m_IsMultiAction
                    StrOut &= " Editable: " & m_Editable
                    StrOut &= " CollapseIfNA: " & m_CollapseIfNA
                    StrOut &= " IndOfChildren: " & m_IndOfChildren
                    StrOut &= " AllowChildrenToMove: " & m_AllowChildrenToMove
                    StrOut &= " PrintWithParent: " & m_PrintWithParent
            End Select
            Return StrOut
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function
End Class

<System.Runtime.InteropServices.ComVisible(False)> _
Friend Class TaskSettingsTypeAttribute
    Inherits Attribute
    ''' <summary>
    ''' Names split from the constructor argument; "All" acts as a wildcard in Match.
    ''' </summary>
    Private m_types As String()
    Sub New(ByVal Type As String)
        ' "ScoreTree|ChecklistTree" becomes two entries. Nothing is trimmed, so "A| B" holds " B"
        ' with its space.
        m_types = Type.Split("|"c)
    End Sub

    Public Overrides Function Match(obj As Object) As Boolean
        Try
            If TypeOf obj Is TaskSettingsTypeAttribute Then
                Dim other As TaskSettingsTypeAttribute = DirectCast(obj, TaskSettingsTypeAttribute)
                ' "All" on either side matches any other TaskSettingsTypeAttribute.
                If m_types.Contains("All") OrElse other.m_types.Contains("All") Then
                    Return True
                End If

                ' Otherwise the two attributes match when they share at least one name. "A|B"
                ' matches "B|C", and names are compared case-sensitively.
                For Each Typ As String In m_types
                    If other.m_types.Contains(Typ) Then Return True
                Next

            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
        Return False
    End Function
End Class

End Namespace
