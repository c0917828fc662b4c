' Provides an owner-drawn tree that shows a session's mandate heading, its settings and, when
' enabled, its account mappings. Each node's Tag is a NodeTagInfo holding the form that Build
' created for it. Build closes and disposes the forms of the previous build, including the hidden
' mapping node, before creating new ones. Nodes can then be found by form name or by the logic
' object a form exposes. Build must have set the session before nodes are drawn, because DrawNode
' reads its colours from the session's parent.
Imports System.ComponentModel
Imports System.Reflection

Class MainTreeview
    Inherits TreeView

    Private _Session As Session = Nothing
    Private _RootInfoNode As TreeNode = Nothing
    Private _AccountMappingsNode As TreeNode = Nothing
    ''' <summary>
    ''' Makes a Build call that starts while another is still running do nothing.
    ''' </summary>
    Private _TreeIsBuilding As Boolean = False

    Friend Sub New()
        MyBase.New()

        Me.HideSelection = False    'schlecht lesbar bei reinem Drawmode
        Me.Font = New Drawing.Font("Segoe UI", 9)
        Me.BorderStyle = Windows.Forms.BorderStyle.None
        ' With OwnerDrawText, DrawNode paints both the background and the text of every node.
        Me.DrawMode = TreeViewDrawMode.OwnerDrawText
    End Sub


    Private Sub MainTreeview_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) _
        Handles Me.DrawNode
        Dim ForeColor As Drawing.Color = Drawing.Color.Black

        ' The root node uses the brand colour. When it is selected and the tree has focus, its
        ' text turns white on the brand brush like any other node.
        If e.Node.Name = "Info" Then
            ForeColor = _Session.Parent.ixnoviaColor
        End If

        If e.Node.IsSelected Then
            If e.Node.TreeView.Focused Then
                e.Graphics.FillRectangle(_Session.Parent.ixnoviaBrush, e.Bounds)
                ForeColor = Drawing.Color.White
            Else
                ' A selected node in an unfocused tree keeps a light highlight and its normal text
                ' colour.
                e.Graphics.FillRectangle(_Session.Parent.ixnoviaLightBrush, e.Bounds)
            End If
        Else
            e.Graphics.FillRectangle(Drawing.Brushes.White, e.Bounds)
        End If

        TextRenderer.DrawText(e.Graphics, e.Node.Text, e.Node.NodeFont, e.Node.Bounds, ForeColor)

    End Sub

    ''' <summary>
    ''' Passing Nothing still closes the old forms and clears the nodes, leaving the tree empty and
    ''' ready for a later Build.
    ''' </summary>
    Friend Sub Build(ByVal Session As Session)
        Dim BuildTree As Boolean = True

        If _TreeIsBuilding Then
            BuildTree = False
        End If

        If BuildTree Then
            _TreeIsBuilding = True

            _Session = Session

            RemoveForms()
            ' The account mappings node is not in Nodes while it is hidden.
            RemoveForm(_AccountMappingsNode)

            ' The building flag is reset here because the node-creating block below is skipped.
            If _Session Is Nothing Then
                BuildTree = False
                _TreeIsBuilding = False
            End If

            Me.Nodes.Clear()
        End If


        If BuildTree Then

            ' Produces "  Name (No)"; for example, name Example and number 12 give "  Example
            ' (12)". SetRootInfo also appends two trailing spaces.
            Dim TempText As String = "  " & _Session.MandateSettings.MandateSettingsRow.MandateName & " (" & _Session.MandateSettings.MandateSettingsRow.MandateNo.ToString & ")"

            _RootInfoNode = New TreeNode(TempText)
            With _RootInfoNode
                .Name = "Info"
                .NodeFont = New Drawing.Font(Me.Font, Drawing.FontStyle.Bold)
                .Tag = New NodeTagInfo("Info", NodeTagInfo.NodeTypes.Info, Nothing, Nothing)
                .Text = TempText
            End With

            Me.Nodes.Add(_RootInfoNode)

            TempText = "Einstellungen"
            Dim SessionSettingsNode As New TreeNode(TempText)
            With SessionSettingsNode
                .Tag = New NodeTagInfo(TempText, NodeTagInfo.NodeTypes.Settings, _Session.MandateSettings, New frmMandateSettings(_Session.MandateSettings))
            End With
            Me.Nodes.Add(SessionSettingsNode)

            ' This node and its form are always created but added only when DoAccountMapping is
            ' set, so SetAccountMappingNodeVisibility can add or remove it later without
            ' rebuilding.
            _AccountMappingsNode = New TreeNode("Kontenüberleitungen")
            With _AccountMappingsNode
                .Tag = New NodeTagInfo("Kontenüberleitungen", NodeTagInfo.NodeTypes.AccountMappings, _Session.AccountMappings, New frmAccountMapping(_Session.AccountMappings))
            End With
            If _Session.MandateSettings.MandateSettingsRow.DoAccountMapping Then
                Me.Nodes.Add(_AccountMappingsNode)
            End If

            Me.ExpandAll()
            Me.Refresh()

            _TreeIsBuilding = False

        End If
    End Sub

    ''' <summary>
    ''' Works recursively with RemoveForm: each node's form is disposed, its children are handled,
    ''' and then the collection is cleared.
    ''' </summary>
    Private Sub RemoveForms(Optional ByVal Nodes As TreeNodeCollection = Nothing)

        If Nodes Is Nothing Then
            Nodes = Me.Nodes
        End If

        If Nodes IsNot Nothing Then
            Dim n As Windows.Forms.TreeNode
            For Each n In Nodes
                RemoveForm(n)
            Next

            Nodes.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Every non-null Tag must be a NodeTagInfo. The form is set to Nothing after disposal, so
    ''' handling the same node again does nothing.
    ''' </summary>
    Private Sub RemoveForm(ByVal Node As TreeNode)
        If Node IsNot Nothing Then
            If Not Node.Tag Is Nothing Then
                Dim TagInfo As NodeTagInfo = CType(Node.Tag, NodeTagInfo)

                If Not TagInfo.Form Is Nothing Then
                    TagInfo.Form.Close()
                    TagInfo.Form.Dispose()
                    TagInfo.Form = Nothing
                End If

                If Not Node.Nodes Is Nothing Then
                    RemoveForms(Node.Nodes)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' _RootInfoNode is only set by a Build with a session, so that must run before this is called.
    ''' </summary>
    Friend Sub SetRootInfo(ByVal NewMandateNo As String, ByVal NewMandateName As String)
        _RootInfoNode.Text = "  " & NewMandateName & " (" & NewMandateNo & ")  "
    End Sub

    ''' <summary>
    ''' Safe to call repeatedly: the node is added or removed only when its presence differs from
    ''' the request.
    ''' </summary>
    Protected Friend Sub SetAccountMappingNodeVisibility(ByVal visible As Boolean)
        If visible Then
            If Not Me.Nodes.Contains(_AccountMappingsNode) Then
                Me.Nodes.Add(_AccountMappingsNode)
            End If
        Else
            If Me.Nodes.Contains(_AccountMappingsNode) Then
                Me.Nodes.Remove(_AccountMappingsNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches depth-first and returns the first node whose form's Name matches, or Nothing for an
    ''' empty tree.
    ''' </summary>
    Friend Function GetNode(ByVal FormName As String) As TreeNode
        Dim ReturnNode As TreeNode = Nothing

        If Not Me.Nodes Is Nothing AndAlso Me.Nodes.Count > 0 Then
            ReturnNode = InnerGetNode(Me.Nodes, FormName)
        End If

        Return ReturnNode
    End Function

    Private Function InnerGetNode(ByVal Nodes As TreeNodeCollection, ByVal FormName As String) As TreeNode
        Dim ReturnNode As TreeNode = Nothing

        Dim n As TreeNode
        For Each n In Nodes
            If TypeOf n.Tag Is NodeTagInfo Then
                Dim TagInfo As NodeTagInfo = CType(n.Tag, NodeTagInfo)

                If Not TagInfo.Form Is Nothing AndAlso TagInfo.Form.Name = FormName Then
                    ReturnNode = n
                    Exit For
                End If
            End If

            ' Children are searched even when the parent's Tag is not a NodeTagInfo.
            If Not n.Nodes Is Nothing Then
                ReturnNode = InnerGetNode(n.Nodes, FormName)
                If ReturnNode IsNot Nothing Then Exit For
            End If
        Next

        Return ReturnNode
    End Function

    ''' <summary>
    ''' Selects the matching node and returns True, or returns False without changing the selection.
    ''' </summary>
    Friend Function ShowLogicObjectKeepingNode(ByVal LogicObject As Object) As Boolean
        Dim ReturnValue As Boolean = False
        Dim IsOK As Boolean = True

        If LogicObject Is Nothing Then
            IsOK = False
        End If
        If IsOK Then
            If Me.Nodes Is Nothing OrElse Me.Nodes.Count = 0 Then
                IsOK = False
            End If
        End If


        If IsOK Then
            Dim TargetNode As TreeNode = FindLogicObjectKeepingNode(Me.Nodes, LogicObject)
            If TargetNode IsNot Nothing Then
                Me.SelectedNode = TargetNode
                ReturnValue = True
            End If
        End If

        Return ReturnValue
    End Function

    ''' <summary>
    ''' A node matches when its form, or any control nested inside it, is a Form whose LogicObject
    ''' property refers to the very same object.
    ''' </summary>
    Private Function FindLogicObjectKeepingNode(ByVal StartNodes As TreeNodeCollection, ByVal LogicObject As Object) As TreeNode
        Dim ReturnValue As TreeNode = Nothing

        Dim n As TreeNode
        For Each n In StartNodes
            If n.Tag IsNot Nothing AndAlso TypeOf n.Tag Is NodeTagInfo Then
                Dim TagInfo As NodeTagInfo = CType(n.Tag, NodeTagInfo)
                If TagInfo.Form IsNot Nothing Then
                    Dim SearchForm As Windows.Forms.Form = FindLogicObject(TagInfo.Form, LogicObject)
                    If SearchForm IsNot Nothing Then
                        ReturnValue = n
                        Exit For
                    End If
                End If
            End If
            If ReturnValue Is Nothing Then
                If n.Nodes IsNot Nothing AndAlso n.Nodes.Count > 0 Then
                    ReturnValue = FindLogicObjectKeepingNode(n.Nodes, LogicObject)
                    If ReturnValue IsNot Nothing Then
                        Exit For
                    End If
                End If
            End If
        Next

        Return ReturnValue
    End Function

    Private Function FindLogicObject(ByVal Control As Windows.Forms.Control, ByVal LogicObject As Object) As Windows.Forms.Form
        Dim ReturnValue As Windows.Forms.Form = Nothing

        If TypeOf Control Is Windows.Forms.Form Then
            Dim FormLogicObject As Object = Nothing
            ' Looks the property up by name through reflection, so any form class that exposes a
            ' public LogicObject property can match, with no shared interface.
            Dim LogicObjectProperty As PropertyInfo = Control.GetType().GetProperty("LogicObject")
            If LogicObjectProperty IsNot Nothing Then
                FormLogicObject = LogicObjectProperty.GetValue(Control, Nothing)
            End If
            If FormLogicObject IsNot Nothing Then
                ' Compares references, so an equal but separate object does not match.
                If FormLogicObject Is LogicObject Then
                    ReturnValue = Control
                End If
            End If
        End If


        If ReturnValue Is Nothing Then
            If Control.Controls IsNot Nothing AndAlso Control.Controls.Count > 0 Then
                Dim ChildControl As Windows.Forms.Control
                For Each ChildControl In Control.Controls
                    ReturnValue = FindLogicObject(ChildControl, LogicObject)
                    If ReturnValue IsNot Nothing Then
                        Exit For
                    End If
                Next
            End If
        End If

        Return ReturnValue
    End Function

End Class

''' <summary>
''' Holds the description, type, form and logic object that a tree node carries in its Tag.
''' </summary>
Friend Class NodeTagInfo

    Friend Enum NodeTypes
        Info = 1
        Settings = 2
        AccountMappings = 3
    End Enum

    Private _Description As String = ""
    ''' <summary>
    ''' Nothing converts to 0, which is none of the enum's defined values.
    ''' </summary>
    Private _NodeType As NodeTypes = Nothing
    Private _Form As Windows.Forms.Form = Nothing
    Private _LogicObject As Object = Nothing

    Public Sub New(ByVal Description As String, ByVal NodeType As NodeTypes, ByVal LogicObjekt As Object, ByVal Form As Windows.Forms.Form)
        MyBase.New()
        Me.Description = Description
        Me.NodeType = NodeType
        Me.Form = Form
        Me._LogicObject = LogicObjekt
    End Sub

    Friend Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Friend Property NodeType() As NodeTypes
        Get
            Return _NodeType
        End Get
        Set(ByVal Value As NodeTypes)
            _NodeType = Value
        End Set
    End Property

    ''' <summary>
    ''' Writable so that RemoveForm can detach the form after disposing it, while LogicObject stays
    ''' fixed after construction.
    ''' </summary>
    Friend Property Form() As Windows.Forms.Form
        Get
            Return _Form
        End Get
        Set(ByVal Value As Windows.Forms.Form)
            _Form = Value
        End Set
    End Property


    Public ReadOnly Property LogicObject() As Object
        Get
            Return _LogicObject
        End Get
    End Property

End Class
