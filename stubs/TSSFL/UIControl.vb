' Stand-in for the maker's TSSFL.UIControl controls: a check-box tree and a list view.
Namespace TSSFL.UIControl

    ''' <summary>
    ''' A TreeView with check boxes. Checking or unchecking a node sets all of its child nodes the same way.
    ''' </summary>
    Public Class TTreeView
        Inherits TreeView

        Public Sub New()
            CheckBoxes = True
        End Sub

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            For Each n As TreeNode In e.Node.Nodes
                n.Checked = e.Node.Checked
            Next
            MyBase.OnAfterCheck(e)
        End Sub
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
