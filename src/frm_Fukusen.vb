''' <summary>
''' Lets the user pick one title from the rows of the main form's grid whose Fukusen_Tateru cell is
''' True. Titles already named in any row's Fukusen_KaishuTitle cell are removed from the list.
''' Picking a title fills the text boxes from its grid row. OK writes the title into the KaishuTitle
''' cell of every row whose title matches the node selected in the main form's outline tree, and
''' into two labels on that form. Double-clicking the list does the same as OK.
''' </summary>
Public Class frm_Fukusen

    Private Sub frm_Fukusen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            With list_Fukusen
                .Items.Clear()
            End With

            txt_Title.Text = ""
            txt_Detail.Text = ""
            txt_Memo.Text = ""

            ' Starts at row 1, so row 0 is never offered as a candidate.
            For row As Integer = 1 To frm_Top.dgv_CSVFile.RowCount - 1 Step 1
                If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Tateru, row).Value = True Then
                    list_Fukusen.Items.Add(frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, row).Value)
                End If

            Next row

            ' Removes one list entry per referencing row, so if titles A and B are flagged and one
            ' row has KaishuTitle A, only B stays listed.
            For row As Integer = 1 To frm_Top.dgv_CSVFile.RowCount - 1 Step 1
                If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, row).Value <> "" Then
                    Dim n As Integer = list_Fukusen.Items.IndexOf(frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, row).Value)
                    If n <> -1 Then
                        list_Fukusen.Items.RemoveAt(n)
                    End If
                End If
            Next row

            ' With nothing left to choose, OK stays disabled until a selection re-enables it.
            If list_Fukusen.Items.Count = 0 Then
                btn_OK.Enabled = False
            Else
                btn_OK.Enabled = True
            End If

            ' Setting Text selects a listed item with the same text, if there is one, and that
            ' selection runs the SelectedIndexChanged handler below.
            If frm_Top.lbl_Plot_FukusenKaisyu.Text <> "" Then
                list_Fukusen.Text = frm_Top.lbl_Plot_FukusenKaisyu.Text
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub list_Fukusen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles list_Fukusen.SelectedIndexChanged
        Try
            ' Unlike the load loop this starts at row 0, and each matching row overwrites the
            ' boxes, so with duplicate titles the last matching row wins.
            For row As Integer = 0 To frm_Top.dgv_CSVFile.RowCount - 1 Step 1
                If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, row).Value = list_Fukusen.SelectedItem Then
                    txt_Title.Text = list_Fukusen.SelectedItem
                    txt_Detail.Text = frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Detail, row).Value
                    txt_Memo.Text = frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, row).Value
                    btn_OK.Enabled = True
                End If
            Next row
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Try
            btn_OK.Enabled = False
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Try
            frm_Top.lbl_Plot_FukusenKaisyu.Text = txt_Title.Text
            frm_Top.lbl_Plot_FukusenTateru2.Text = txt_Memo.Text

            For row As Integer = 0 To frm_Top.dgv_CSVFile.RowCount - 1 Step 1
                ' If no tree node is selected this throws, the catch shows the error, and Close is
                ' skipped, so the dialog stays open.
                If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, row).Value = frm_Top.tv_Plot_Outline.SelectedNode.Text Then
                    frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, row).Value = txt_Title.Text
                End If
            Next row
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub list_Fukusen_DoubleClick(sender As Object, e As EventArgs) Handles list_Fukusen.DoubleClick
        Try
            ' Reuses the OK path, so a double-click before any selection writes the current,
            ' possibly empty, box text.
            btn_OK_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
