Imports GarviLin.BLL.Business
Public Class TreeViewLopCheck
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Comma-separated ID list led by a sentinel, so every real ID is preceded by a comma. The
    ''' ID_lop_list getter resets it to "-1" before each walk.
    ''' </summary>
    Private mID_lop_list As String = "0"

    Public Event TreeNodeSelected_()
    ''' <summary>
    ''' Gives every descendant of treeNode the same checked state. Only branch nodes are matched
    ''' against the list here; class IDs are gathered by SelectedChildNodes.
    ''' </summary>
    Private Sub CheckAllChildNodes(ByVal treeNode As TreeNode, ByVal nodeChecked As Boolean)
        Dim node As TreeNode
        For Each node In treeNode.Nodes
            node.Checked = nodeChecked
            If node.Nodes.Count > 0 Then
                If node.Tag <> "" Then
                    If nodeChecked Then
                        mID_lop_list = mID_lop_list + "," + node.Tag
                    Else
                        mID_lop_list = Replace(mID_lop_list, "," + node.Tag, "")
                    End If

                End If

                ' If the current node has child nodes, 
                ' call the CheckAllChildsNodes method recursively.
                Me.CheckAllChildNodes(node, nodeChecked)

            End If
        Next
    End Sub
    ' Collects the IDs of the checked nodes recursively.
    Private Function SelectedChildNodes(ByVal treeNode As TreeNode) As String
        Dim node As TreeNode
        For Each node In treeNode.Nodes
            ' Group nodes carry an empty Tag, so only class nodes add or remove IDs.
            If node.Tag.ToString() <> "" Then
                If node.Checked Then
                    ' Appended with no duplicate check; the getter resets the list before walking.
                    mID_lop_list = mID_lop_list + "," + node.Tag.ToString()
                Else
                    If mID_lop_list.Contains("," + node.Tag.ToString() + ",") Then
                        mID_lop_list = Replace(mID_lop_list, "," + node.Tag.ToString() + ",", ",")
                    End If
                End If
            End If
            ' Call the SelectedChildNodes method recursively.
            Me.SelectedChildNodes(node)
        Next
        ' Returns the shared field, so the caller's assignment stores the same accumulated string.
        Return mID_lop_list
    End Function
    ' NOTE   This code can be added to the BeforeCheck event handler instead of the AfterCheck event.
    ' After a tree node's Checked property is changed, 
    ' all its child nodes are updated to the same value.
    Private Sub node_AfterCheck(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                Handles trvLop.AfterCheck
        ' The code only executes if the user caused the checked state to change.
        If e.Action <> TreeViewAction.Unknown Then
            ' Setting Checked in code raises AfterCheck again with Action Unknown. The guard above
            ' keeps that from walking the subtree once per node.
            If e.Node.Nodes.Count > 0 Then
                ' Calls the CheckAllChildNodes method, passing in the current 
                ' Checked value of the TreeNode whose checked state changed.
                Me.CheckAllChildNodes(e.Node, e.Node.Checked)
            End If
        End If
        ' Raised for every check change, including ones made in code, so ticking a branch or
        ' "select all" raises it once per affected node.
        RaiseEvent TreeNodeSelected_()
    End Sub 'node_AfterCheck
    ' Updates all child tree nodes recursively.
    Private Sub CheckChildNodes(ByVal treeNode As TreeNode, ByVal nodeChecked As Boolean)
        Dim node As TreeNode
        For Each node In treeNode.Nodes
            node.Checked = nodeChecked
            ' If the current node has child nodes, call the CheckChildsNodes
            ' method recursively.
            Me.CheckChildNodes(node, nodeChecked)
        Next node
    End Sub

    ''' <summary>
    ''' Each assignment raises AfterCheck with Action Unknown, so the subtree is walked here rather
    ''' than in node_AfterCheck.
    ''' </summary>
    Private Sub chkAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll1.CheckedChanged
        Dim node As TreeNode
        For Each node In trvLop.Nodes
            node.Checked = chkAll1.Checked
            ' If the current node has child nodes, call the CheckChildsNodes
            ' method recursively.
            Me.CheckChildNodes(node, chkAll1.Checked)
        Next
    End Sub

    Public Sub Load_TreeView()
        If trvLop Is Nothing Then Exit Sub

        '****
        Dim strSQL As String = "-1"
        ' An explicit access list gives "-1,id,id...". Otherwise a faculty ID above zero gives a
        ' SELECT of its classes with Ra_truong=0. If neither applies, it stays "-1".
        If gobjUser.LopAaccess.Count > 0 Then
            For i As Integer = 0 To gobjUser.LopAaccess.Count - 1
                strSQL = strSQL & "," & gobjUser.LopAaccess.UsersLopAcess(i).ToString
            Next
        Else
            If gobjUser.ID_khoa > 0 Then
                strSQL = "SELECT ID_lop FROM svLop WHERE Ra_truong=0 AND ID_khoa=" & gobjUser.ID_khoa.ToString
            End If

        End If

        Dim lopBLL As New Lop_BLL(strSQL)
        Dim dtLop As DataTable = lopBLL.Danh_sach_lop_dang_hoc
        TreeView_Lop(trvLop, dtLop)

        '****

    End Sub

    ''' <summary>
    ''' Rows must arrive ordered by ID_he, ID_khoa, Khoa_hoc, ID_chuyen_nganh. A group node is added
    ''' only when its key differs from the previous row, so unordered rows repeat groups.
    ''' </summary>
    Private Sub TreeView_Lop(ByVal trvLop As TreeView, ByVal dtLop As DataTable, Optional ByVal SelectAll As Boolean = False)
        ' Add TreeView Nodes
        trvLop.Nodes.Clear()
        Dim row As DataRow
        Dim IDhe As Integer = 0
        Dim IDkhoa As Integer = 0
        Dim IDkhoahoc As Integer = 0
        Dim IDchuyennganh As Integer = 0
        Dim IDhe_node As Integer = -1
        Dim IDkhoa_node As Integer = -1
        Dim IDkhoahoc_node As Integer = -1
        Dim IDchuyennganh_node As Integer = -1
        Dim IDlop_node As Integer = -1
        Dim IsRowChecked As Boolean = False
        Dim tevnode As TreeNode = Nothing
        For Each row In dtLop.Rows
            If IDhe <> row("ID_he") Then
                ' The 3 added lines are for colour coding and for setting Tag
                '  This is just an example of using Tag - you could also use 
                'nodes(i) as the Value in nodes.Add instead of Tag
                IDhe_node = IDhe_node + 1
                trvLop.Nodes.Add("Hệ: " & row("Ten_he"))
                trvLop.Nodes(IDhe_node).Tag = ""

                '*** colour code icons
                trvLop.Nodes(IDhe_node).ImageIndex = 0
                ' Each level uses an ImageList pair: closed icon at the even index, open icon one
                ' above. Class nodes use 8 for both.
                trvLop.Nodes(IDhe_node).SelectedImageIndex = 1

                ' Resetting the lower key to 0 forces a new child group under each new parent,
                ' even when the next row reuses the key. Keys of 0 are not expected.
                IDkhoa_node = -1
                IDkhoa = 0
            End If
            If IDkhoa <> row("ID_khoa") Then
                IDkhoa_node = IDkhoa_node + 1
                trvLop.Nodes(IDhe_node).Nodes.Add("Khoa: " & row("Ten_khoa"))
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Tag = ""

                ' coloUr coDe icons
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).ImageIndex = 2
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).SelectedImageIndex = 3

                IDkhoahoc_node = -1
                IDkhoahoc = 0
            End If

            '***** Khoa_hoc *****
            If IDkhoahoc <> row("Khoa_hoc") Then
                IDkhoahoc_node = IDkhoahoc_node + 1
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes.Add("Khoá: " & row("Khoa_hoc"))
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Tag = ""

                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).ImageIndex = 4
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).SelectedImageIndex = 5

                IDchuyennganh_node = -1
                IDchuyennganh = 0
            End If

            '***** Chuyen_nganh *****
            If IDchuyennganh <> row("ID_chuyen_nganh") Then
                IDchuyennganh_node = IDchuyennganh_node + 1
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes.Add("C.Ngành: " & row("Chuyen_nganh"))
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).Tag = ""

                ' coloUr coDe icons
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).ImageIndex = 6
                trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).SelectedImageIndex = 7
                ' Counters match child positions because nodes are only appended. The class
                ' counter restarts under each new major.
                IDlop_node = 0
            End If
            trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).Nodes.Add(row("Ten_lop"))
            trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).Nodes(IDlop_node).Tag = row("ID_lop")

            trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).Nodes(IDlop_node).ImageIndex = 8
            trvLop.Nodes(IDhe_node).Nodes(IDkhoa_node).Nodes(IDkhoahoc_node).Nodes(IDchuyennganh_node).Nodes(IDlop_node).SelectedImageIndex = 8

            IDlop_node = IDlop_node + 1

            ' Stored after adding nodes so the next row is compared with this one.
            IDhe = row("ID_he")
            IDkhoa = row("ID_khoa")
            IDkhoahoc = row("khoa_hoc")
            IDchuyennganh = row("ID_chuyen_nganh")
        Next
    End Sub

    ''' <summary>
    ''' Reading this rebuilds the list from the ticks. For example, ticking classes 12 and 15 gives
    ''' "-1,12,15", and nothing ticked gives "-1".
    ''' </summary>
    Public ReadOnly Property ID_lop_list() As String
        Get
            mID_lop_list = "-1"
            Dim node As TreeNode
            For Each node In trvLop.Nodes
                mID_lop_list = SelectedChildNodes(node)
            Next
            Return mID_lop_list
        End Get
    End Property
End Class
