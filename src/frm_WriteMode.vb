''' <summary>
''' Shows a read-only writing view of the plot outline held in frm_Top. On load, ListPreview
''' flattens the first root of frm_Top.tv_Plot_Outline into list_Outline, three levels deep, and the
''' selection saved in settings is restored. Each selection change, whether direct or through Back
''' and Next, looks up the matching rows in frm_Top.dgv_CSVFile and fills txt_WriteMode with the
''' title, the detail and any foreshadowing notes. WndProc blocks closing, so the window can only be
''' left through btn_PlotMode_Click, which saves the position and hands control back to frm_Top.
''' </summary>
Public Class frm_WriteMode

    Private Sub btn_PlotMode_Click(sender As Object, e As EventArgs) Handles btn_PlotMode.Click

        Try

            ' SelectedIndex is -1 when nothing is selected, and the load check turns that back
            ' into the first entry.
            My.Settings.int_ListResume = Me.list_Outline.SelectedIndex
            My.Settings.Save()

            ' DialogResult must be set before Close, because WndProc swallows WM_CLOSE while
            ' DialogResult is still None.
            Me.DialogResult = DialogResult.OK
            Me.Close()

            frm_Top.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub

    Private Sub frm_WriteMode_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' Mono keeps the DialogResult of the last close, and WndProc reads it.
            Me.DialogResult = DialogResult.None
            ' The list is cleared so that reopening the form does not append the outline a second
            ' time.
            Me.list_Outline.Items.Clear()

            ' The list is filled before any SetSelected call, because the saved index refers to
            ' these items.
            Call ListPreview()

            ' The saved index is checked against every node below the first root at any depth. An
            ' index at or past that count, or -1 when nothing was selected, falls back to the first
            ' entry.
            If My.Settings.int_ListResume < 0 Or My.Settings.int_ListResume >= GetAllNodes(frm_Top.tv_Plot_Outline.Nodes(0).Nodes).Count Then

                Me.list_Outline.SetSelected(0, True)

            Else

                Me.list_Outline.SetSelected(My.Settings.int_ListResume, True)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Swallows SC_CLOSE from the system menu, so the title-bar close button and Alt+F4 do
        ' nothing. The low four bits of WParam are masked off before comparing. Only the plot-mode
        ' button leaves this window, which saves the position and shows frm_Top again. Mono's
        ' close from the window manager also sends WM_CLOSE, so that is swallowed too until
        ' btn_PlotMode_Click sets DialogResult.
        If m.Msg = 274 Then  ' WM_SYSCOMMAND
            If (m.WParam.ToInt64() And &HFFF0) = &HF060 Then Return  ' SC_CLOSE
        End If
        If m.Msg = &H10 AndAlso Me.DialogResult = DialogResult.None Then Return  ' WM_CLOSE
        ' Every other message goes to the base handler, and so does WM_CLOSE once DialogResult has
        ' been set.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Only the first three levels under the first root are listed, in tree order. Deeper nodes are
    ''' not shown.
    ''' </summary>
    Private Sub ListPreview()

        Dim int_Outline01 As Integer
        Dim int_Outline02 As Integer

        Dim int_Node_Count As Integer

        ' GetNodeCount(False) counts direct children only. Each loop level therefore sizes itself
        ' from its own parent.
        int_Node_Count = frm_Top.tv_Plot_Outline.Nodes(0).GetNodeCount(False)

        For i_Node As Integer = 0 To int_Node_Count - 1

            Dim Node_Text As String
            Dim SubNode_Text As String
            Dim SubSubNode_Text As String

            Node_Text = frm_Top.tv_Plot_Outline.Nodes(0).Nodes(i_Node).Text
            Me.list_Outline.Items.Add(Node_Text)

            int_Outline01 = frm_Top.tv_Plot_Outline.Nodes(0).Nodes(i_Node).GetNodeCount(False)

            For i_SubNode As Integer = 0 To int_Outline01 - 1

                SubNode_Text = frm_Top.tv_Plot_Outline.Nodes(0).Nodes(i_Node).Nodes(i_SubNode).Text
                ' Children are indented with four ideographic spaces and grandchildren with eight.
                ' The selection handler's Trim removes this indentation before it matches titles.
                Me.list_Outline.Items.Add("　　　　" & SubNode_Text)

                int_Outline02 = frm_Top.tv_Plot_Outline.Nodes(0).Nodes(i_Node).Nodes(i_SubNode).GetNodeCount(False)

                For i_SubSubNode As Integer = 0 To int_Outline02 - 1

                    SubSubNode_Text = frm_Top.tv_Plot_Outline.Nodes(0).Nodes(i_Node).Nodes(i_SubNode).Nodes(i_SubSubNode).Text
                    Me.list_Outline.Items.Add("　　　　　　　　" & SubSubNode_Text)

                Next

            Next

        Next

    End Sub

    Private Sub list_Outline_SelectedIndexChanged(sender As Object, e As EventArgs) Handles list_Outline.SelectedIndexChanged

        Try

            ' This keeps index ±1 in range for Back and Next. With 5 items, index 0 disables Back
            ' and index 4 disables Next, and a single item disables both.
            If Me.list_Outline.Items.Count <> 1 Then
                If Me.list_Outline.SelectedIndex = 0 Then
                    Me.btn_Back.Enabled = False
                    Me.btn_Next.Enabled = True
                Else
                    Me.btn_Back.Enabled = True
                    If Me.list_Outline.SelectedIndex = Me.list_Outline.Items.Count - 1 Then
                        Me.btn_Next.Enabled = False
                    Else
                        Me.btn_Next.Enabled = True
                    End If
                End If
            Else
                Me.btn_Back.Enabled = False
                Me.btn_Next.Enabled = False
            End If

            Dim str_WriteMode As String
            Dim i_Row As Integer

            str_WriteMode = ""

            For i_Row = 0 To frm_Top.dgv_CSVFile.RowCount - 1

                If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i_Row).Value = Trim(Me.list_Outline.SelectedItem) Then

                    str_WriteMode = "【題名】" + vbCrLf + _
                        frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i_Row).Value + vbCrLf + vbCrLf

                    str_WriteMode = str_WriteMode + "【詳細】" + vbCrLf + _
                        frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Detail, i_Row).Value + vbCrLf + vbCrLf

                    ' This cell's value is used directly as the condition for including the
                    ' foreshadowing memo.
                    If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Tateru, i_Row).Value Then

                        str_WriteMode = str_WriteMode + "【伏線メモ】" + vbCrLf + _
                            frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, i_Row).Value + vbCrLf + vbCrLf

                    End If

                    ' For a payoff, the target title is shown in 『』. The memo of every row whose
                    ' title equals that target is then appended, each on a new line.
                    If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Kaishu, i_Row).Value Then

                        str_WriteMode = str_WriteMode + "【伏線回収タイトル】" + vbCrLf + _
                            "『" + frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i_Row).Value + "』" + vbCrLf

                        For i_Row02 As Integer = 0 To frm_Top.dgv_CSVFile.RowCount - 1

                            If frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i_Row02).Value = frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i_Row).Value Then

                                str_WriteMode = str_WriteMode + vbCrLf + frm_Top.dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, i_Row02).Value

                            End If

                        Next

                    End If

                End If

            Next

            ' The text box is left empty when no row matches the selected entry.
            Me.txt_WriteMode.Text = str_WriteMode

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try
    End Sub

    Private Sub btn_Back_Click(sender As Object, e As EventArgs) Handles btn_Back.Click

        Try
            ' Changing the selection raises SelectedIndexChanged, which redraws the text and
            ' updates the buttons.
            Me.list_Outline.SetSelected(Me.list_Outline.SelectedIndex - 1, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try


    End Sub

    Private Sub btn_Next_Click(sender As Object, e As EventArgs) Handles btn_Next.Click

        Try
            ' This works the same way as Back, one entry forward.
            Me.list_Outline.SetSelected(Me.list_Outline.SelectedIndex + 1, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End Try


    End Sub

    ' Enumerate recursively
    Private Function GetAllNodes(ByVal Nodes As TreeNodeCollection) As ArrayList
        ' The nodes are returned in pre-order, with each node added before its descendants.
        Dim arlReturn As New ArrayList
        For Each N As TreeNode In Nodes
            arlReturn.Add(N)
            If N.GetNodeCount(False) > 0 Then
                arlReturn.AddRange(GetAllNodes(N.Nodes))
            End If
        Next
        Return arlReturn
    End Function

End Class
