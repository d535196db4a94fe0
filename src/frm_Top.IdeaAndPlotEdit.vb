' Partial form code driving two editors: an idea list held in list_Idea_Idea, and a plot outline
' where each node of tv_Plot_Outline is mirrored by a row in the dgv_CSVFile grid, matched by
' comparing the Title column with the node text. Idea editing is a two-step flow: btn_Idea_Add
' opens gb_Idea_Edit in add mode, then btn_Idea_OK commits or btn_Idea_Cancel discards, and both
' end in IdeaEditAfter, which resets the editor. Most plot writes touch only matching rows whose
' ProjectName column is empty. The checkbox handlers prompt through btn_Plot_Setup_Click or
' btn_Plot_Recovery_Click, write flag columns, and refresh the gb_Plot_Fukusen caption through
' Plot_FukusenCount when chk_Setting_Count is checked. Every event handler catches any exception
' and shows its message in a box instead of letting it escape.
Partial Public Class frm_Top
    Inherits System.Windows.Forms.Form

    Private Sub btn_Idea_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Idea_Cancel.Click
        Try
            Dim dia_Result As DialogResult

            dia_Result = MessageBox.Show("変更したアイデアを取り止めますか？", "アイデアの破棄", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            ' Declining leaves the editor open with its text intact, so the user can keep editing.
            If dia_Result = Windows.Forms.DialogResult.Yes Then
                ' IdeaEditAfter re-enables Edit and Delete unconditionally, so they are disabled
                ' again straight after when no list item is selected.
                Call IdeaEditAfter()
                If list_Idea_Idea.SelectedItems.Count = 0 Then
                    btn_Idea_Edit.Enabled = False
                    btn_Idea_Del.Enabled = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btn_Idea_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Idea_Add.Click
        Try
            ' Edit and Delete stay disabled while the editor is open, so the selection cannot be
            ' changed or removed under a pending add.
            btn_Idea_Edit.Enabled = False
            btn_Idea_Del.Enabled = False

            gb_Idea_Edit.Visible = True
            Me.ActiveControl = txt_Idea_Title
            ' The first two characters of this caption are what btn_Idea_OK_Click reads to choose
            ' between appending and replacing, and they are also spliced into its confirmation
            ' prompt.
            btn_Idea_OK.Text = "追加(&I)"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btn_Idea_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Idea_OK.Click
        Try
            Dim dia_Result As DialogResult
            Dim bol_Duplicate As Boolean
            Dim lvitem_Add As ListViewItem
            Dim i As Integer

            ' Only the blank check trims; the duplicate checks below compare the untrimmed text,
            ' so "A " and "A" count as different titles.
            If Trim(txt_Idea_Title.Text) <> "" Then
                dia_Result = MessageBox.Show("入力したアイデアを" & Mid(btn_Idea_OK.Text, 1, 2) & "しますか？", "アイデアの" & Mid(btn_Idea_OK.Text, 1, 2), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                If dia_Result = Windows.Forms.DialogResult.Yes Then
                    lvitem_Add = New ListViewItem

                    bol_Duplicate = False

                    lvitem_Add.Text = txt_Idea_Title.Text
                    lvitem_Add.SubItems.Add(txt_Idea_Detail.Text)

                    ' Any caption not starting with "追加" is treated as edit mode, which replaces
                    ' the item at the index held in txt_Idea_Hidden_Index.
                    If Mid(btn_Idea_OK.Text, 1, 2) = "追加" Then
                        For i = 0 To list_Idea_Idea.Items.Count - 1
                            If list_Idea_Idea.Items.Item(i).SubItems(0).Text = txt_Idea_Title.Text Then
                                ' Setting i to Count ends the For loop on the next increment, so
                                ' the scan stops at the first duplicate.
                                i = list_Idea_Idea.Items.Count
                                bol_Duplicate = True
                            End If
                        Next
                        If bol_Duplicate Then
                            MessageBox.Show("同じ題名が既にあります、" & vbCrLf & "別の題名にしてください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Me.ActiveControl = txt_Idea_Title
                            ' Exiting here skips IdeaEditAfter, so the editor stays visible with
                            ' the typed values for correction.
                            Exit Sub
                        Else
                            list_Idea_Idea.Items.Add(lvitem_Add)
                        End If
                    Else
                        For i = 0 To list_Idea_Idea.Items.Count - 1
                            If list_Idea_Idea.Items.Item(i).SubItems(0).Text = txt_Idea_Title.Text Then
                                ' The item being edited is exempt, so keeping its own title is
                                ' allowed: with items "A" and "B" and hidden index 1, title "B"
                                ' passes, while "A" is flagged as a duplicate.
                                If CInt(txt_Idea_Hidden_Index.Text) = list_Idea_Idea.Items.Item(i).Index Then
                                Else
                                    bol_Duplicate = True
                                End If
                            End If
                        Next
                        If bol_Duplicate Then
                            MessageBox.Show("同じ題名が既にあります、" & vbCrLf & "別の題名にしてください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Me.ActiveControl = txt_Idea_Title
                            Exit Sub
                        Else
                            ' CInt needs a numeric hidden index; an empty or non-numeric value
                            ' throws and lands in the Catch, leaving the editor open.
                            list_Idea_Idea.Items(CInt(txt_Idea_Hidden_Index.Text)) = lvitem_Add
                        End If

                    End If

                    Call IdeaEditAfter()
                    If list_Idea_Idea.SelectedItems.Count = 0 Then
                        btn_Idea_Edit.Enabled = False
                        btn_Idea_Del.Enabled = False
                    End If
                End If
            Else
                MessageBox.Show("題名は必ず入力してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Me.ActiveControl = txt_Idea_Title
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Shared tail of a commit or cancel: empties the three editor fields, hides the group box,
    ''' re-enables all three idea buttons and returns focus to the list. Callers then disable Edit
    ''' and Delete again when nothing is selected.
    ''' </summary>
    Private Sub IdeaEditAfter()
        txt_Idea_Title.Text = ""
        txt_Idea_Detail.Text = ""
        txt_Idea_Hidden_Index.Text = ""
        gb_Idea_Edit.Visible = False
        btn_Idea_Add.Enabled = True
        btn_Idea_Edit.Enabled = True
        btn_Idea_Del.Enabled = True
        list_Idea_Idea.Focus()
    End Sub

    Private Sub btn_Idea_Del_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Idea_Del.Click
        Try
            Dim dia_Result As DialogResult

            dia_Result = MessageBox.Show("選択したアイデアをリストから削除しますか？", "アイデアの削除", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            If dia_Result = Windows.Forms.DialogResult.Yes Then
                ' Only the first selected item is removed, and a selection must exist; with none,
                ' SelectedItems(0) throws and the error box is shown.
                list_Idea_Idea.Items.RemoveAt(list_Idea_Idea.SelectedItems(0).Index)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btn_Plot_Recovery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Plot_Recovery.Click
        Try
            ' Modal, so the caption refresh below runs only after the dialog closes and sees
            ' whatever it changed.
            frm_Fukusen.ShowDialog()

            If chk_Setting_Count.Checked Then
                gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount)
            End If

            tv_Plot_Outline.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btn_Plot_Setup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Plot_Setup.Click
        Try
            Dim inp_Result As String
            Dim i As Integer

            ' TopMost is dropped so the InputBox is not hidden behind this form, and restored from
            ' chk_Setting_Front afterwards whatever the user chose.
            TopMost = False
            inp_Result = InputBox("伏線の概要を入力してください", "伏線を立てる", lbl_Plot_FukusenTateru.Text)

            ' InputBox returns an empty string both on Cancel and on an empty OK, so either one
            ' leaves the label and grid untouched.
            If inp_Result <> "" Then
                lbl_Plot_FukusenTateru.Text = inp_Result
                ' Unlike the other plot writers, this loop does not test ProjectName, so every row
                ' whose title matches the selected node receives the memo.
                For i = 0 To dgv_CSVFile.RowCount - 1
                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                        dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, i).Value = inp_Result
                    End If
                Next
                If chk_Setting_Count.Checked Then
                    gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount)
                End If
            End If

            TopMost = chk_Setting_Front.Checked
            tv_Plot_Outline.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every keystroke: the row is found by the node's current text, and both the row title
    ''' and the node text are rewritten. Typing "A" then "AB" first matches "A" and renames it to
    ''' "AB", and the next keystroke then matches "AB".
    ''' </summary>
    Private Sub txt_Plot_Title_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Plot_Title.TextChanged
        Try
            Dim i As Integer

            ' An empty box is ignored, so the stored title never becomes empty; after clearing and
            ' typing "X", the row that still holds the last non-empty title is renamed to "X".
            If txt_Plot_Title.Text <> "" Then
                For i = 0 To dgv_CSVFile.RowCount - 1
                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                        ' While gb_Plot_Fukusen is enabled, only rows with an empty ProjectName
                        ' are renamed; while it is disabled, any matching row is renamed.
                        If gb_Plot_Fukusen.Enabled Then
                            If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                                dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = txt_Plot_Title.Text
                                ' Renaming the node inside the loop means later rows with the old
                                ' title no longer match, so normally only the first matching row
                                ' is renamed.
                                tv_Plot_Outline.SelectedNode.Text = txt_Plot_Title.Text
                            End If
                        Else
                            dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = txt_Plot_Title.Text
                            tv_Plot_Outline.SelectedNode.Text = txt_Plot_Title.Text
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub txt_Plot_Detail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Plot_Detail.TextChanged
        Try
            Dim i As Integer

            ' Clearing the box does not clear the stored detail; the grid keeps the last non-empty
            ' text.
            If txt_Plot_Detail.Text <> "" Then
                For i = 0 To dgv_CSVFile.RowCount - 1
                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                        If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                            dgv_CSVFile.Item(Pstrc_Plotrows.int_Detail, i).Value = txt_Plot_Detail.Text
                        End If
                    End If
                Next
            End If
            ' Updated even for an empty box, so the count shows 0 after clearing.
            lbl_Plot_Mojisuu.Text = txt_Plot_Detail.Text.Length & "文字"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the setup button usable only while the checkbox is checked, including when other
    ''' handlers uncheck it in code.
    ''' </summary>
    Private Sub chk_Plot_Setup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Plot_Setup.CheckedChanged
        Try
            If chk_Plot_Setup.Checked Then
                btn_Plot_Setup.Enabled = True
            Else
                btn_Plot_Setup.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub chk_Plot_Setup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Plot_Setup.Click
        Try
            Dim i As Integer

            ' Click is raised after the automatic toggle, so Checked already holds the new state
            ' here.
            If chk_Plot_Setup.Checked Then

                ' Reuses the setup prompt; cancelling leaves the label at its previous text.
                Call btn_Plot_Setup_Click(sender, e)

                ' A still-blank label means no memo was entered, so the check is undone. Setting
                ' Checked in code raises CheckedChanged, which disables the button, but does not
                ' raise Click again.
                If Trim(lbl_Plot_FukusenTateru.Text) = "" Then
                    chk_Plot_Setup.Checked = False
                Else
                    For i = 0 To dgv_CSVFile.RowCount - 1
                        If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                            If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                                ' CInt(True) is -1 in Visual Basic, so a set flag is stored as -1
                                ' and a cleared one as 0.
                                dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Tateru, i).Value = CInt(chk_Plot_Setup.Checked)
                            End If
                        End If
                    Next
                End If
            Else
                lbl_Plot_FukusenTateru.Text = ""
                For i = 0 To dgv_CSVFile.RowCount - 1
                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                        If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                            dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Tateru, i).Value = CInt(chk_Plot_Setup.Checked)
                            ' Unchecking also empties the memo that btn_Plot_Setup_Click wrote for
                            ' this node.
                            dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, i).Value = ""
                        End If
                    End If
                    ' This test ignores the Title and ProjectName checks: any row whose
                    ' KaishuTitle points at the selected node is reset to 0 with an empty
                    ' KaishuTitle.
                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                        dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Kaishu, i).Value = 0
                        dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i).Value = ""
                    End If
                Next
            End If
            If chk_Setting_Count.Checked Then
                gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub chk_Plot_Recovery_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Plot_Recovery.CheckedChanged
        Try
            If chk_Plot_Recovery.Checked Then
                btn_Plot_Recovery.Enabled = True
            Else
                btn_Plot_Recovery.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub chk_Plot_Recovery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Plot_Recovery.Click
        Try
            Dim i As Integer

            If chk_Plot_Recovery.Checked Then

                ' The dialog is expected to fill lbl_Plot_FukusenKaisyu; a blank label afterwards
                ' undoes the check.
                Call btn_Plot_Recovery_Click(sender, e)

                If Trim(lbl_Plot_FukusenKaisyu.Text) = "" Then
                    chk_Plot_Recovery.Checked = False
                Else
                    For i = 0 To dgv_CSVFile.RowCount - 1
                        If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                            If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                                ' -1 matches CInt(True), the same encoding the unchecked branch
                                ' produces with CInt(False) as 0.
                                dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Kaishu, i).Value = -1
                                ' The label text is copied into KaishuTitle, which
                                ' chk_Plot_Setup_Click later matches against node titles when it
                                ' clears references.
                                dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i).Value = lbl_Plot_FukusenKaisyu.Text
                            End If
                        End If
                    Next
                End If
            Else
                ' Both labels are cleared, but only the Kaishu columns of this node's own row are
                ' reset.
                lbl_Plot_FukusenKaisyu.Text = ""
                lbl_Plot_FukusenTateru2.Text = ""

                For i = 0 To dgv_CSVFile.RowCount - 1
                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text Then
                        If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                            dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Kaishu, i).Value = CInt(chk_Plot_Recovery.Checked)
                            dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i).Value = ""
                        End If
                    End If
                Next

            End If
            If chk_Setting_Count.Checked Then
                gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btn_Plot_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Plot_Delete.Click
        Try
            Dim dia_Result As DialogResult
            Dim lvitem_add As ListViewItem
            Dim title_list As ArrayList
            Dim detail_list As ArrayList
            Dim i, j, k, m As Integer

            ' GetNodeCount(True) counts every node in the tree; an empty tree just disables the
            ' Delete button.
            If tv_Plot_Outline.GetNodeCount(True) <> 0 Then
                ' A non-empty title box is used as the sign that a plot item is currently loaded
                ' for deletion.
                If txt_Plot_Title.Text <> "" Then
                    dia_Result = MessageBox.Show("選択したプロットを削除しますか？" & vbCrLf & "下層のプロットも同時に削除されます", "プロットの削除", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

                    If dia_Result = Windows.Forms.DialogResult.Yes Then

                        title_list = New ArrayList
                        detail_list = New ArrayList
                        title_list.Add(tv_Plot_Outline.SelectedNode.Text)

                        ' Only the selected node, its children and its grandchildren are
                        ' collected; deeper nodes are not added to title_list.
                        If tv_Plot_Outline.SelectedNode.GetNodeCount(False) <> 0 Then
                            k = tv_Plot_Outline.SelectedNode.GetNodeCount(False)
                            For i = 0 To k - 1
                                title_list.Add(tv_Plot_Outline.SelectedNode.Nodes(i).Text)
                                If tv_Plot_Outline.SelectedNode.Nodes(i).GetNodeCount(False) <> 0 Then
                                    j = tv_Plot_Outline.SelectedNode.Nodes(i).GetNodeCount(False)
                                    For m = 0 To j - 1
                                        title_list.Add(tv_Plot_Outline.SelectedNode.Nodes(i).Nodes(m).Text)
                                    Next
                                End If
                            Next i
                        End If

                        For i = 0 To title_list.Count - 1
                            For j = 0 To dgv_CSVFile.RowCount - 1
                                ' Rows are matched by title and must have an empty ProjectName; a
                                ' title with no such row contributes nothing to detail_list.
                                If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, j).Value = CStr(title_list(i)) Then
                                    If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, j).Value = "" Then
                                        Call detail_list.Add(dgv_CSVFile.Item(Pstrc_Plotrows.int_Detail, j).Value)
                                        ' After RemoveAt the following rows shift up, so j is set
                                        ' to RowCount to stop the scan; each title removes at most
                                        ' one row.
                                        dgv_CSVFile.Rows.RemoveAt(j)
                                        j = dgv_CSVFile.RowCount
                                    End If
                                End If
                            Next
                        Next i

                        If chk_Setting_Delete.Checked Then
                            For i = 0 To title_list.Count - 1
                                lvitem_add = New ListViewItem(CStr(title_list.Item(i)))
                                ' detail_list is filled in step with title_list, so this lookup
                                ' relies on every title in title_list having had exactly one
                                ' matching row removed above.
                                lvitem_add.SubItems.Add(CStr(detail_list.Item(i)))
                                list_Idea_Idea.Items.Add(lvitem_add)
                            Next i
                        End If

                        ' The tree node goes only after the grid rows are removed, since the
                        ' titles were read from the node and its subtree first.
                        tv_Plot_Outline.SelectedNode.Remove()
                        Call Plot_Clear()
                    End If
                End If
            Else
                btn_Plot_Delete.Enabled = False
            End If

            ' Saving is enabled only while the grid holds more than one row.
            If dgv_CSVFile.RowCount > 1 Then
                menu_Write.Enabled = True
            Else
                menu_Write.Enabled = False
            End If

            ' After the last node is removed, Mono's tree has no node selected.
            If tv_Plot_Outline.SelectedNode IsNot Nothing Then
                tv_Plot_Outline.SelectedNode.Expand()
            End If
            tv_Plot_Outline.Focus()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' A node must be selected, and its Level must be 2 or less, so new items sit at Level 3 at
    ''' most, giving the four levels named in the error message.
    ''' </summary>
    Private Sub btn_Plot_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Plot_Add.Click
        Try
            Dim bol_Duplicate As Boolean
            Dim dia_Result As DialogResult
            Dim inp_Detail As String
            Dim inp_Title As String
            Dim i As Integer

            If tv_Plot_Outline.SelectedNode IsNot Nothing Then
                If tv_Plot_Outline.SelectedNode.Level <= 2 Then
                    bol_Duplicate = False

                    If list_Idea_Idea.Items.Count > 0 Then
                        dia_Result = MessageBox.Show("アイデアリストから選択しますか？", "新しい項目の追加", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                        If dia_Result = Windows.Forms.DialogResult.Yes Then
                            ' The chooser list is refilled from copies, because a ListViewItem
                            ' cannot belong to two ListView controls at once.
                            frm_IdeaChoose.list_IdeaChoose_Idea.Clear()
                            For i = 0 To list_Idea_Idea.Items.Count - 1
                                frm_IdeaChoose.list_IdeaChoose_Idea.Items.Add(list_Idea_Idea.Items(i).Clone())
                            Next i

                            frm_IdeaChoose.ShowDialog()

                            ' The chosen title and detail are read from shared values after the
                            ' modal dialog closes; an empty title leads to no addition below.
                            inp_Title = Pstr_IdeaTitle
                            inp_Detail = Pstr_IdeaDetail

                        Else
                            ' Reset on the typed-title paths so a duplicate always shows the
                            ' warning; on the chooser path the value left by the last setter
                            ' decides.
                            Pbol_CancelButton = False

                            TopMost = False
                            inp_Title = InputBox("プロットに新しい項目を追加します、" & vbCrLf & "始めに題名を入力してください", "新しい項目の追加")
                            inp_Detail = ""
                            TopMost = chk_Setting_Front.Checked
                        End If

                    Else
                        Pbol_CancelButton = False

                        TopMost = False
                        inp_Title = InputBox("プロットに新しい項目を追加します、" & vbCrLf & "始めに題名を入力してください", "新しい項目の追加")
                        inp_Detail = ""
                        TopMost = chk_Setting_Front.Checked
                    End If

                    ' An empty result, from Cancel or an empty entry, adds nothing, but the node
                    ' is still expanded and focused below.
                    If inp_Title <> "" Then
                        For i = 0 To dgv_CSVFile.RowCount - 1
                            ' The duplicate scan only counts rows with an empty ProjectName, so a
                            ' title used only by rows with a ProjectName may be reused.
                            If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = inp_Title Then
                                If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                                    bol_Duplicate = True
                                End If
                            End If
                        Next
                        If bol_Duplicate = False Then
                            ''TreeView上に表示する。
                            tv_Plot_Outline.SelectedNode.Nodes.Add(New TreeNode(inp_Title))
                            tv_Plot_Outline.SelectedNode.Expand()
                            PlotDataAdd(inp_Title, inp_Detail)
                        Else
                            If Pbol_CancelButton = False Then
                                MessageBox.Show("同じ題名が既にあります、" & vbCrLf & "別の題名にしてください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If
                        End If

                    End If
                Else
                    MessageBox.Show("4階層より深い位置に追加は出来ません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                End If

                ' Safe to dereference because the outer check already required a selected node.
                tv_Plot_Outline.SelectedNode.Expand()
                tv_Plot_Outline.Focus()

            Else
                MessageBox.Show("追加する箇所をマウスで選択してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
