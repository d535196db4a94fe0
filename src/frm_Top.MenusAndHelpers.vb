' Main form handlers for menu commands, which forward to the matching button handlers, a version
' dialog, tree selection on mouse press, numeric grid sorting and a live character count, plus a
' recursive helper that flattens tree nodes. Most handlers catch any exception and show its
' message in an error box rather than letting it escape.
Imports System.Runtime.InteropServices

Partial Public Class frm_Top
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calling the button handler keeps menu and button on a single code path.
    ''' </summary>
    Private Sub tsmi_Idea_Edit_Click(sender As Object, e As EventArgs) Handles tsmi_Idea_Edit.Click
        Try
            btn_Idea_Edit_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmi_Idea_Delete_Click(sender As Object, e As EventArgs) Handles tsmi_Idea_Delete.Click
        Try
            btn_Idea_Del_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub menu_Version_Click(sender As Object, e As EventArgs) Handles menu_Version.Click
        Try
            MessageBox.Show("プロット作成ツール" & vbCrLf & vbCrLf & "ぷろっとプロット" & vbCrLf & "バージョン 2.00" & vbCrLf & vbCrLf & "著作者：zalnefen", "バージョン情報", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting on mouse down, for any button, makes later menu commands act on the node under the
    ''' cursor. A click on empty space makes GetNodeAt return Nothing and clears the selection.
    ''' </summary>
    Private Sub tv_Plot_Outline_MouseDown(sender As Object, e As MouseEventArgs) Handles tv_Plot_Outline.MouseDown
        Try
            Dim tmpTreeNode As TreeNode
            Dim tmpPoint As Point = tv_Plot_Outline.PointToClient(Cursor.Position)
            tmpTreeNode = tv_Plot_Outline.GetNodeAt(tmpPoint)

            tv_Plot_Outline.SelectedNode = tmpTreeNode
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'すべてのノードを取得します。
    '引数treeview.Nodes
    Private Function GetAllNodes(ByVal Nodes As TreeNodeCollection) As ArrayList
        ' Depth-first pre-order, with each parent before its children: root A with children B
        ' (holding D) and C yields A, B, D, C.
        Dim ret As New ArrayList
        For Each tn As TreeNode In Nodes
            ret.Add(tn)
            If tn.GetNodeCount(False) > 0 Then
                ret.AddRange(GetAllNodes(tn.Nodes))
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Val reads the leading number of each cell and gives 0 for non-numeric text. The sign of the
    ''' difference orders the rows, so "12" vs "3" gives 1 and "12" sorts after "3", not before it
    ''' as in a text sort, and "0.2" vs "0.4" gives -1.
    ''' </summary>
    Private Sub dgv_CSVFile_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgv_CSVFile.SortCompare
        e.SortResult = Math.Sign(Val(e.CellValue1) - Val(e.CellValue2))
        ' Handled makes the grid use this SortResult in place of its own comparison.
        e.Handled = True
    End Sub

    Private Sub txt_Idea_Detail_TextChanged(sender As Object, e As EventArgs) Handles txt_Idea_Detail.TextChanged

        Try
            ' Length counts UTF-16 code units, so a character outside the Basic Multilingual Plane
            ' adds two to the count.
            lbl_Idea_Mojisuu.Text = txt_Idea_Detail.Text.Length & "文字"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
