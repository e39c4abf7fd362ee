' Stand-in for the maker's TSSFL.UIControl controls: a check-box tree and a list view.
Namespace TSSFL.UIControl

    ''' <summary>
    ''' A TreeView with check boxes. Checking or unchecking a node sets all of its child nodes the
    ''' same way. Its top nodes raise the check events on every set, as Windows' tree does, also
    ''' where Mono's would raise none because the state stays.
    ''' </summary>
    Public Class TTreeView
        Inherits TreeView

        Public Sub New()
            CheckBoxes = True
            Nodes = New TTreeNodeCollection(MyBase.Nodes)
        End Sub

        Public Shadows ReadOnly Property Nodes As TTreeNodeCollection

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            For Each n As TreeNode In e.Node.Nodes
                n.Checked = e.Node.Checked
            Next
            MyBase.OnAfterCheck(e)
        End Sub

        Friend Sub RaiseCheck(node As TreeNode)
            Dim before As New TreeViewCancelEventArgs(node, False, TreeViewAction.Unknown)
            OnBeforeCheck(before)
            If Not before.Cancel Then OnAfterCheck(New TreeViewEventArgs(node))
        End Sub
    End Class

    ''' <summary>The top nodes of a TTreeView.</summary>
    Public Class TTreeNodeCollection
        Implements IEnumerable

        Private ReadOnly items As TreeNodeCollection

        Friend Sub New(items As TreeNodeCollection)
            Me.items = items
        End Sub

        Default Public ReadOnly Property Item(key As String) As TTreeNode
            Get
                Return CType(items(key), TTreeNode)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TTreeNode
            Get
                Return CType(items(index), TTreeNode)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function Add(key As String, text As String, imageIndex As Integer, selectedImageIndex As Integer) As TTreeNode
            Dim n As New TTreeNode With {.Name = key, .Text = text, .ImageIndex = imageIndex, .SelectedImageIndex = selectedImageIndex}
            items.Add(n)
            Return n
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>A top node of a TTreeView.</summary>
    Public Class TTreeNode
        Inherits TreeNode

        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(value As Boolean)
                If MyBase.Checked = value AndAlso TreeView IsNot Nothing Then
                    CType(TreeView, TTreeView).RaiseCheck(Me)
                Else
                    MyBase.Checked = value
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A ListView, double-buffered so that long lists redraw without flicker.
    ''' </summary>
    Public Class TListView
        Inherits ListView

        Public Sub New()
            DoubleBuffered = True
        End Sub
    End Class

End Namespace
