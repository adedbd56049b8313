' A skinned dialog where the user ticks entries in a checkbox tree and closes with OK or Cancel.
' The constructor applies the skin and moves the buttons and title onto pic_main. A click on a
' node's box toggles it, then CheckNodes copies that state to the node's children and sets the
' parent's image. The check-all and uncheck-all buttons walk the whole tree through SelAll, and
' callers read DialogResult once the form closes.
Imports System.Drawing
Imports System.Windows.Forms
Imports WELVALIX.SkinsManager

Partial Public Class FrmCustomize
    Inherits CustControls.FormBase
    Public Sub New()
        InitializeComponent()
        SkinOption.ApplySkin(Me)
        ' Reparenting makes each control's position relative to pic_main, so it is drawn on the
        ' picture.
        Btn_CheckAll.Parent = pic_main
        Btn_UncheckAll.Parent = pic_main
        Btn_Ok.Parent = pic_main
        Btn_Cancel.Parent = pic_main
        Lab_Title.Parent = pic_main
        Btn_Exit.Parent = pic_main
    End Sub
    Private Sub treeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeView1.NodeMouseClick
        Dim r As Rectangle = e.Node.Bounds
        ' Only a 16-pixel strip starting 34 pixels left of the node's text counts as its box. For
        ' example, bounds X=60 accepts clicks with 26 ≤ X < 42.
        r.Width = 16
        r.X = r.X - 34
        Dim p As Point = New Point(e.X, e.Y)
        If r.Contains(p) Then
            If e.Node.Checked Then
                e.Node.Checked = False
            Else
                e.Node.Checked = True
            End If
            CheckNodes(e.Node)
        End If
    End Sub
    ''' <summary>
    ''' Windows shows a node's Checked as its state image (0 unchecked, 1 checked); Mono draws the
    ''' state image from StateImageIndex alone, so a change of Checked sets it.
    ''' </summary>
    Private Sub treeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles treeView1.AfterCheck
        e.Node.StateImageIndex = If(e.Node.Checked, 1, 0)
    End Sub
    ''' <summary>
    ''' Only direct children and the direct parent are changed; grandchildren and higher ancestors
    ''' are not visited here.
    ''' </summary>
    Public Sub CheckNodes(checkRoot As TreeNode)
        For Each children As TreeNode In checkRoot.Nodes
            children.Checked = checkRoot.Checked
        Next
        Dim parent As TreeNode = checkRoot.Parent

        If parent IsNot Nothing Then
            Dim checkedNodes As Integer = 0

            For Each node As TreeNode In parent.Nodes
                If node.Checked Then
                    checkedNodes += 1
                End If
            Next

            ' Parent image: 0 when no child is checked, 1 when all are, 2 when some are. For
            ' example, 1 of 3 checked gives 2, and parent.Checked keeps its old value in that
            ' case.
            If checkedNodes = 0 Then
                parent.Checked = False
                parent.StateImageIndex = 0
            End If


            If checkedNodes = parent.Nodes.Count Then
                parent.Checked = True
                parent.StateImageIndex = 1
            End If


            If checkedNodes > 0 AndAlso checkedNodes < parent.Nodes.Count Then
                parent.StateImageIndex = 2
            End If
        End If
    End Sub


    ''' <summary>
    ''' Depth-first over every level, so all nodes end with the same state and each change fires
    ''' AfterCheck to match its image.
    ''' </summary>
    Public Sub SelAll(ByVal Tp As TreeNodeCollection, Optional ByVal Check As Boolean = False)
        For Each N As TreeNode In Tp
            N.Checked = Check
            SelAll(N.Nodes, Check)
        Next N
    End Sub
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        ' DialogResult is set before Close so the caller of ShowDialog sees OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Btn_Exit_Click(sender As Object, e As EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    Private Sub BtnMin_Click(sender As Object, e As EventArgs) Handles BtnMin.Click
    End Sub
    Private Sub Btn_CheckAll_Click(sender As Object, e As EventArgs) Handles Btn_CheckAll.Click
        SelAll(treeView1.Nodes, True)
    End Sub
    Private Sub Btn_UncheckAll_Click(sender As Object, e As EventArgs) Handles Btn_UncheckAll.Click
        MessageBox.Show("The profile you have set as output profile cannot be hidden.")
        SelAll(treeView1.Nodes, False)
    End Sub
    Private Sub FrmCustomize_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
