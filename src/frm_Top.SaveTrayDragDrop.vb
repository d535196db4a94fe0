' Code behind the main form: it keeps a grid of plot rows (dgv_CSVFile) in step with an outline
' tree (tv_Plot_Outline), checks titles, shows a count of flagged rows, and writes the grid and
' the idea list to comma-separated UTF-8 files. Saving, from the menu bar, the tray menu or the
' exit prompt, runs in a fixed order: SaveTreeViewLayout writes each tree node's position into the
' grid's int_Shou, int_Setsu and int_Kou cells by matching titles, then SaveToCsv and IdeaFileSave
' write the files, then the settings are stored. The drag-and-drop handlers move a node, or copy
' it when Ctrl is held, under another node; they refuse drops into the node's own subtree or
' deeper than the depth SaveTreeViewLayout walks. The caption of gb_Plot_Fukusen is rebuilt from
' Plot_FukusenCount(FukusenKaishuCount()) only while chk_Setting_Count is checked. The tray
' handlers hide and restore the taskbar button and the window.
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports System.Drawing
Partial Public Class frm_Top
    Inherits System.Windows.Forms.Form

    ''' <summary>初期クリア</summary>
    ''' <remarks></remarks>
    Private Sub Plot_Clear()
        ' Resets the entry fields and moves focus to the plot tab. The count caption is refreshed
        ' only when counting is on, so with it off the caption keeps its current text.
        txt_Plot_Title.Text = ""
        txt_Plot_Detail.Text = ""
        chk_Plot_Setup.Checked = False
        chk_Plot_Recovery.Checked = False
        lbl_Plot_FukusenTateru.Text = ""
        lbl_Plot_FukusenKaisyu.Text = ""

        '初期フォーカス設定
        Me.ActiveControl = tab_Plot

        '伏線数再集計
        If chk_Setting_Count.Checked Then
            ' The caption is built from two grid scans: rows whose int_Fukusen_Tateru cell is
            ' True, less rows whose int_Fukusen_Kaishu cell is True.
            gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount())
        End If


    End Sub

    ''' <summary>Plotにデータセット</summary>
    ''' <param name="str_Title"></param>
    ''' <param name="str_Detail"></param>
    ''' <remarks></remarks>
    Private Sub PlotDataAdd(ByVal str_Title As String, str_Detail As String)
        ' Any exception below ends in a message box and is not rethrown, so the caller gets no
        ' sign that the row was not added.
        Try

            ' Cells are filled by position, so this order must match the grid's column order. Both
            ' flag cells start at 0, which compares unequal to True, so a new row adds nothing to
            ' either count until it is edited.
            dgv_CSVFile.Rows.Add("", "", "", "", str_Title, str_Detail, 0, 0, "", "")

            '伏線数再集計
            If chk_Setting_Count.Checked Then
                gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount())
                ' menu_Write is enabled only inside the counting branch, so with counting off,
                ' adding a row does not enable it here.
                menu_Write.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>伏線数計算</summary>
    ''' <param name="int_Kaishu"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Plot_FukusenCount(ByVal int_Kaishu As Integer) As String
        ' Counts the rows whose int_Fukusen_Tateru cell is True and subtracts int_Kaishu. For
        ' example, 5 flagged rows and 3 Kaishu rows give 2 and the "未回収が2件" text; 2 and 3 give -1
        ' and the removed-item text; equal counts give the plain caption.
        Dim i_Fukusen As Integer = 0

        For i_cnt As Integer = 0 To dgv_CSVFile.RowCount - 1
            ' The cell holds an Object, so this is a late-bound comparison with True; a cell
            ' holding 0 counts as not flagged.
            If dgv_CSVFile(Pstrc_Plotrows.int_Fukusen_Tateru, i_cnt).Value = True Then
                i_Fukusen = i_Fukusen + 1
            End If
        Next
        i_Fukusen = i_Fukusen - int_Kaishu

        If i_Fukusen = 0 Then
            Plot_FukusenCount = "伏線"
        ElseIf i_Fukusen < 0 Then
            Plot_FukusenCount = "伏線：削除された伏線箇所があります"
        Else
            Plot_FukusenCount = "伏線：未回収が" & i_Fukusen & "件あります"
        End If
    End Function

    ''' <summary>題名が入力されていれば、判定</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_Plot_Title_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Plot_Title.Validating
        ' Runs when focus leaves the title box. Setting e.Cancel keeps focus in the box until the
        ' title is non-empty and not duplicated.
        Dim i_Cnt As Integer = 0

        Try

            ' Mono validates the box on close even when no scene was ever selected.
            If tv_Plot_Outline.SelectedNode Is Nothing Then Return
            If txt_Plot_Title.Text = "" Then
                e.Cancel = True
                MessageBox.Show("題名を空白には出来ません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Return

            End If

            For i As Integer = 0 To dgv_CSVFile.RowCount - 1
                ' Only rows with an empty int_ProjectName cell take part, so rows with a project
                ' name never count as duplicates of a title.
                If dgv_CSVFile(Pstrc_Plotrows.int_Title, i).Value = txt_Plot_Title.Text AndAlso dgv_CSVFile(Pstrc_Plotrows.int_ProjectName, i).Value = "" Then
                    i_Cnt += 1
                End If
            Next

            ' One matching row is tolerated; two or more cancel. For example, title "A" in two
            ' such rows gives i_Cnt = 2, and the box keeps focus with the warning.
            If i_Cnt > 1 Then
                e.Cancel = True
                MessageBox.Show("同じ題名が既にあります、" & vbCrLf & "別の題名にしてください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>伏線再集計</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chk_Setting_Count_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Setting_Count.CheckedChanged
        Try
            ' Turning counting on recomputes the caption at once; turning it off resets the
            ' caption to the plain text and stops refreshing it.
            If chk_Setting_Count.Checked Then
                gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount())
            Else
                gb_Plot_Fukusen.Text = "伏線"

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>CSVに関数</summary>
    ''' <param name="strFileName"></param>
    ''' <remarks></remarks>
    Public Sub SaveToCsv(strFileName As String)
        ' With no rows nothing is written, and any existing file is left as it was. Otherwise the
        ' whole text is built in memory and written in one go.
        If Me.dgv_CSVFile.Rows.Count = 0 Then

        Else
            Dim i_Row As Integer
            Dim i_Column As Integer
            Dim s_Datawork As String
            Dim s_DoubleQuotation As String
            Dim s_Str As New StringBuilder

            s_DoubleQuotation = """"

            'データGridViewからCSVデータに変換
            For i_Row = 0 To dgv_CSVFile.Rows.Count - 1
                ' The loop stops at Count - 2, so the last column is never written. With 11
                ' columns, that means columns 0 to 9; the sort key in column 10 is not saved.
                For i_Column = 0 To dgv_CSVFile.Columns.Count - 2
                    ' The int_ProjectName column is written with no leading comma and every later
                    ' column with one, so each record opens without a separator. Select Case takes
                    ' the first Case that matches.
                    Select Case i_Column
                        Case Pstrc_Plotrows.int_ProjectName  'カンマ区切りが無いので0時と5時で分けています
                            'カンマが含まれていればダブルクォーテーションで囲む
                            s_Datawork = dgv_CSVFile.Rows(i_Row).Cells(i_Column).Value
                            ' Only a comma triggers quoting; the value is wrapped in double quotes
                            ' and otherwise written unchanged.
                            If 0 <= s_Datawork.IndexOf(",") Then
                                s_Datawork = s_DoubleQuotation & s_Datawork & s_DoubleQuotation
                            End If
                            s_Str.Append(s_Datawork)
                        ' Line breaks inside the detail become the two characters "\|", so each
                        ' record stays on one physical line; "a" CRLF "b" is saved as a\|b.
                        ' IdeaFileSave uses the same substitution.
                        Case Pstrc_Plotrows.int_Detail  'がっちゃんこ情報なのでカンマ区切り無し
                            s_Datawork = dgv_CSVFile.Rows(i_Row).Cells(i_Column).Value
                            If 0 <= s_Datawork.IndexOf(",") Then
                                s_Datawork = s_DoubleQuotation & s_Datawork & s_DoubleQuotation
                                '詳細部分の改行コードはCSVから読み込めないため、テキスト変換
                                s_Str.Append("," & s_Datawork.Replace(Environment.NewLine, "\|"))
                            Else
                                '詳細部分の改行コードはCSVから読み込めないため、テキスト変換
                                s_Str.Append("," & dgv_CSVFile.Rows(i_Row).Cells(i_Column).Value.ToString.Replace(Environment.NewLine, "\|"))
                            End If
                        ' The CRLF appended here is the only row terminator, so each record ends
                        ' after this column.
                        Case dgv_CSVFile.Columns.Count - 2 '任意用を4つあえているため
                            s_Datawork = dgv_CSVFile.Rows(i_Row).Cells(i_Column).Value
                            If 0 <= s_Datawork.IndexOf(",") Then
                                s_Datawork = s_DoubleQuotation & s_Datawork & s_DoubleQuotation
                            End If
                            '１度データセットしたのち、改行付与し、改行せず再度データセットすることで最終列のみ改行を実現
                            s_Str.Append("," & s_Datawork & vbCrLf)
                        Case Else 'それ以外
                            ' Plain columns are written as a comma followed by the value, quoted
                            ' when it contains a comma.
                            s_Datawork = dgv_CSVFile.Rows(i_Row).Cells(i_Column).Value
                            If 0 <= s_Datawork.IndexOf(",") Then
                                'カンマがあるので、ダブルクオーテーション付与
                                s_Str.Append("," & s_DoubleQuotation & s_Datawork & s_DoubleQuotation)
                            Else
                                s_Str.Append("," & dgv_CSVFile.Rows(i_Row).Cells(i_Column).Value)
                            End If
                    End Select
                Next
            Next

            'ファイルに出力
            Dim objSw As New StreamWriter(strFileName, False, Encoding.UTF8)
            ' append False overwrites the file. Encoding.UTF8 makes the StreamWriter write a byte
            ' order mark first.
            objSw.Write(s_Str.ToString)
            ' Dispose flushes the buffered text and closes the file.
            objSw.Dispose()
        End If
    End Sub

    ''' <summary>アイディアファイルの保存の関数</summary>
    ''' <param name="str_FileName"></param>
    ''' <remarks></remarks>
    Private Sub IdeaFileSave(ByVal str_FileName As String)
        ' Writes one line per idea item: the item text, a comma, then the detail.
        Dim Idea As String
        Dim Detail As String

        ' Opening the writer truncates the file at once, so an empty list leaves an empty file.
        ' SaveToCsv instead leaves the file alone when the grid is empty.
        Dim objSw As New StreamWriter(str_FileName, False, Encoding.UTF8)
        Dim DoubleQuotation As String = """"

        'ListViewを1行ずつに読み込み処理を行い
        For i_Cnt As Integer = 0 To list_Idea_Idea.Items.Count - 1
            Idea = list_Idea_Idea.Items(i_Cnt).SubItems(0).Text
            ' SubItems(1) is read for every item, so each item needs at least two subitems.
            Detail = list_Idea_Idea.Items(i_Cnt).SubItems(1).Text
            '文字列にカンマが含まれていればダブルクォーテーションで囲む
            If 0 <= Idea.IndexOf(",") Then
                ' Quoting is applied before the newline substitution below; only the detail gets
                ' that substitution, and the idea text is written as it stands.
                Idea = DoubleQuotation & Idea & DoubleQuotation
            End If
            If 0 <= Detail.IndexOf(",") Then
                Detail = DoubleQuotation & Detail & DoubleQuotation
            End If
            '改行文字を\|に変換して1行書き込み
            objSw.WriteLine(Idea & "," & Detail.Replace(Environment.NewLine, "\|"))
        Next

        'ファイルクローズ
        objSw.Close()

    End Sub

    ''' <summary>保存処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub menu_Save_Click(sender As Object, e As EventArgs) Handles menu_Save.Click
        ' SaveTreeViewLayout must run before SaveToCsv, because it writes the tree positions into
        ' the grid cells that SaveToCsv saves; in the other order the file would hold the old
        ' positions. If any step throws, the later steps are skipped, but files already written
        ' stay written.
        Try
            'ツリービューレイアウトを保存
            SaveTreeViewLayout()
            'プロットCSV保存
            SaveToCsv(txt_Setting_Filepass.Text & "\" & Pstrc_FileNames.str_PlotFile)
            'Idea.CSV保存
            IdeaFileSave(txt_Setting_Filepass.Text & "\" & Pstrc_FileNames.str_IdeaFile)

            '保存パス保存
            My.Settings.str_Dirctorypass = txt_Setting_Filepass.Text
            ' The folder path and four checkbox states go into user settings, and My.Settings.Save
            ' persists them.
            My.Settings.bol_Setting_Delete = chk_Setting_Delete.Checked
            My.Settings.bol_Setting_Count = chk_Setting_Count.Checked
            My.Settings.bol_Setting_Front = chk_Setting_Front.Checked
            My.Settings.bol_Setting_MinTask = chk_Setting_MinTask.Checked
            My.Settings.Save()

            ss_Label.Text = "保存しました"
            ' Clears the progress bar that SaveTreeViewLayout filled.
            ss_Progressbar.Value = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>終了処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub menu_End_Click(sender As Object, e As EventArgs) Handles menu_End.Click
        ' The first prompt defaults to Cancel (Button3). Yes saves the files and exits; No asks
        ' again and exits without saving the files only if that answer is Yes; Cancel leaves res
        ' as Cancel, so nothing happens.
        Try
            ' 終了処理
            'ツリービューレイアウト保存
            Dim res As DialogResult = MessageBox.Show("プロットを保存しますか？", "確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

            ' A YesNoCancel box never returns Abort, Retry or Ignore, so those cases are empty.
            Select Case res
                Case Windows.Forms.DialogResult.Yes
                    SaveTreeViewLayout()
                    'プロットCSV保存
                    SaveToCsv(txt_Setting_Filepass.Text & "\" & Pstrc_FileNames.str_PlotFile)
                    IdeaFileSave(txt_Setting_Filepass.Text & "\" & Pstrc_FileNames.str_IdeaFile)

                    ss_Label.Text = "保存しました"
                    ss_Progressbar.Value = 0
                Case Windows.Forms.DialogResult.No
                    ' res is reused: Yes from this second box means "exit without saving", and the
                    ' check below treats it the same way as the save path.
                    res = MessageBox.Show("保存せずアプリを終了しますがよろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                Case Windows.Forms.DialogResult.Cancel
                Case Windows.Forms.DialogResult.Abort
                Case Windows.Forms.DialogResult.Retry
                Case Windows.Forms.DialogResult.Ignore
            End Select

            ' Both exit routes arrive here with res = Yes, so the settings are stored whether or
            ' not the plot files were saved.
            If res = DialogResult.Yes Then

                '保存パス保存
                My.Settings.str_Dirctorypass = txt_Setting_Filepass.Text
                My.Settings.bol_Setting_Delete = chk_Setting_Delete.Checked
                My.Settings.bol_Setting_Count = chk_Setting_Count.Checked
                My.Settings.bol_Setting_Front = chk_Setting_Front.Checked
                My.Settings.bol_Setting_MinTask = chk_Setting_MinTask.Checked
                My.Settings.Save()

                ' Environment.Exit ends the process at once, without the usual form closing, so
                ' the tray icon is hidden first to clear it from the notification area.
                ni_MinTask.Visible = False
                Me.Dispose()
                Environment.Exit(0)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>ツリービューレイアウト保存</summary>
    ''' <remarks></remarks>
    Private Sub SaveTreeViewLayout()
        Dim i_Add As Integer
        ' Only the children of root Nodes(0) set the progress range, so the bar advances once per
        ' first-level node. Nodes more than three levels below the root are not visited.
        Dim i_Rows As Integer = tv_Plot_Outline.Nodes(0).GetNodeCount(False)
        ss_Progressbar.Maximum = i_Rows

        For i_FirstLoop As Integer = 0 To i_Rows - 1

            Dim s_Treename_First As String
            Dim s_Treename_S As String
            Dim s_Treename_SS As String

            ' Every grid row whose title matches gets the node's position. For example, the second
            ' child of the first node gives int_Shou 0, int_Setsu 1 and int_Kou "". Matching is by
            ' title only, so rows that share a title get the same position.
            s_Treename_First = tv_Plot_Outline.Nodes(0).Nodes(i_FirstLoop).Text
            '第一ループ1階層の処理終了
            For i_FirstFindLoop As Integer = 0 To dgv_CSVFile.RowCount - 1
                If dgv_CSVFile(Pstrc_Plotrows.int_Title, i_FirstFindLoop).Value = s_Treename_First Then
                    dgv_CSVFile(Pstrc_Plotrows.int_Shou, i_FirstFindLoop).Value = i_FirstLoop
                    dgv_CSVFile(Pstrc_Plotrows.int_Setsu, i_FirstFindLoop).Value = ""
                    dgv_CSVFile(Pstrc_Plotrows.int_Kou, i_FirstFindLoop).Value = ""
                    '子ノードを探す処理開始
                    i_Add = tv_Plot_Outline.Nodes(0).Nodes(i_FirstLoop).GetNodeCount(False)

                    ' A For loop reads its upper bound once, so reassigning i_Add for the third
                    ' level below does not change this loop's count.
                    For i_SLoop As Integer = 0 To i_Add - 1
                        s_Treename_S = tv_Plot_Outline.Nodes(0).Nodes(i_FirstLoop).Nodes(i_SLoop).Text
                        '第一ループ2階層の処理開始
                        For i_SFindLoop As Integer = 0 To dgv_CSVFile.RowCount - 1
                            If dgv_CSVFile(Pstrc_Plotrows.int_Title, i_SFindLoop).Value = s_Treename_S Then
                                dgv_CSVFile(Pstrc_Plotrows.int_Shou, i_SFindLoop).Value = i_FirstLoop
                                dgv_CSVFile(Pstrc_Plotrows.int_Setsu, i_SFindLoop).Value = i_SLoop
                                dgv_CSVFile(Pstrc_Plotrows.int_Kou, i_SFindLoop).Value = ""
                                '3階層の子ノードを探す処理開始
                                i_Add = tv_Plot_Outline.Nodes(0).Nodes(i_FirstLoop).Nodes(i_SLoop).GetNodeCount(False)
                                For i_SSLoop As Integer = 0 To i_Add - 1
                                    s_Treename_SS = tv_Plot_Outline.Nodes(0).Nodes(i_FirstLoop).Nodes(i_SLoop).Nodes(i_SSLoop).Text
                                    '3階層ループ開始
                                    For i_SSFindLoop As Integer = 0 To dgv_CSVFile.RowCount - 1
                                        If dgv_CSVFile(Pstrc_Plotrows.int_Title, i_SSFindLoop).Value = s_Treename_SS Then
                                            dgv_CSVFile(Pstrc_Plotrows.int_Shou, i_SSFindLoop).Value = i_FirstLoop
                                            dgv_CSVFile(Pstrc_Plotrows.int_Setsu, i_SSFindLoop).Value = i_SLoop
                                            dgv_CSVFile(Pstrc_Plotrows.int_Kou, i_SSFindLoop).Value = i_SSLoop
                                        End If
                                    Next
                                Next
                            End If
                        Next
                    Next
                End If
            Next
            ' Sets the bar from the loop index before stepping, so it shows how many first-level
            ' nodes are done whatever Step is.
            ss_Progressbar.Value = i_FirstLoop + 1
            ss_Progressbar.PerformStep()
        Next
    End Sub

    ''' <summary>最前面にする関数</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chk_Setting_Front_Click(sender As Object, e As EventArgs) Handles chk_Setting_Front.Click
        ' Handles Click rather than CheckedChanged, so setting Checked from code does not change
        ' TopMost through this handler.
        Try
            If chk_Setting_Front.Checked = True Then
                Me.TopMost = True
            Else
                Me.TopMost = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

#Region "トレイアイコンから再度起動"
    ''' <summary>再度起動</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmi_ReStart_Click(sender As Object, e As EventArgs) Handles tsmi_ReStart.Click
        Try
            ' Restores the window from the tray menu; the tray icon's double-click below does the
            ' same.
            Form_Active()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>再度起動</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ni_MinTask_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ni_MinTask.MouseDoubleClick
        Try
            Form_Active()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
#End Region

#Region "メニュバーのコマンドから起動"
    ''' <summary>最小化するとタスクトレイに隠す関数</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frm_Top_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        '最小化ボタンでタスクバーを消す
        If chk_Setting_MinTask.Checked Then
            ' Only with the tray setting on does minimizing hide the taskbar button, leaving the
            ' window reachable from the tray icon or tsmi_ReStart. With it off, Resize leaves
            ' ShowInTaskbar unchanged.
            If Me.WindowState = FormWindowState.Minimized Then
                ' 最小化されたとき
                Me.ShowInTaskbar = False
            Else
                ' 最大化・縮小後のウィンドウサイズに
                ' 戻されたとき
                Me.ShowInTaskbar = True
            End If
        End If

    End Sub
    ''' <summary>最小化された動作を表示に戻す動作</summary>
    ''' <remarks></remarks>
    Private Sub Form_Active()
        ' A minimized window is set back to Normal and its taskbar button restored. Otherwise the
        ' window is made visible and brought forward, for example after menu_Write_Click has
        ' hidden it.
        If Me.WindowState = FormWindowState.Minimized Then
            'タスクトレイでの現状を表示
            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True
        Else
            '上に読んできた場合
            Me.Visible = True
            Me.Activate()
        End If
    End Sub
#End Region

    ''' <summary>保存処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmi_Save_Click(sender As Object, e As EventArgs) Handles tsmi_Save.Click
        Try
            ' Runs the same save sequence as the menu bar, including the settings save.
            menu_Save_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>終了処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmi_End_Click(sender As Object, e As EventArgs) Handles tsmi_End.Click
        Try
            ' Runs the same exit prompt as the menu bar, so the same Yes, No and Cancel paths
            ' apply.
            menu_End_Click(sender, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>最小化処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub menu_Task_Click(sender As Object, e As EventArgs) Handles menu_Task.Click
        Try
            ' Hides the taskbar button whether or not the tray setting is on. Form_Active brings
            ' it back. The button goes first: under Mono, changing it recreates the window in the
            ' normal state, which would undo an earlier minimize.
            Me.ShowInTaskbar = False
            Me.WindowState = FormWindowState.Minimized

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub


#Region "D&Dイベント"
    ''' <summary>
    ''' ItemDragイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub tv_Plot_Outline_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        ' The drop handler adds a clone of the node and, for a move, removes the original. Mono
        ' can return from DoDragDrop before the drop has been handled, so nothing is removed here.
        Try
            'コントロール変数
            Dim itemTree As System.Windows.Forms.TreeView

            'ドラッグするノードを選択されている状態にする
            itemTree = DirectCast(sender, System.Windows.Forms.TreeView)
            ' Selecting the dragged node gives it focus for the drag; DragOver then moves the
            ' selection to each node under the pointer.
            itemTree.SelectedNode = DirectCast(e.Item, System.Windows.Forms.TreeNode)
            itemTree.Focus()

            '移動でドラッグを開始する
            itemTree.DoDragDrop(e.Item, System.Windows.Forms.DragDropEffects.All)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' DragOverイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub tv_Plot_Outline_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            'コントロール変数
            Dim itemTree As System.Windows.Forms.TreeView
            Dim node_Target As System.Windows.Forms.TreeNode
            Dim node_Source As System.Windows.Forms.TreeNode

            'ドラッグされているデータ形式を調べ、
            'ドラッグされているのがTreeNodeならば、移動可とする
            If e.Data.GetDataPresent(GetType(System.Windows.Forms.TreeNode)) Then
                ' KeyState bit 8 is the Ctrl key. Copy is chosen only when Ctrl is down and the
                ' source allows copying; otherwise Move is used if allowed.
                If (e.KeyState And 8) = 8 And (e.AllowedEffect And System.Windows.Forms.DragDropEffects.Copy) = _
                    System.Windows.Forms.DragDropEffects.Copy Then
                    ' With Ctrl held the drop copies the node, so the drop handler keeps the original.
                    e.Effect = System.Windows.Forms.DragDropEffects.Copy
                ElseIf (e.AllowedEffect And System.Windows.Forms.DragDropEffects.Move) = _
                    System.Windows.Forms.DragDropEffects.Move Then
                    '移動可
                    e.Effect = System.Windows.Forms.DragDropEffects.Move
                Else
                    'コピー・移動以外は不可
                    e.Effect = System.Windows.Forms.DragDropEffects.None
                End If
            Else
                'TreeNodeでないならば、受け入れない
                e.Effect = System.Windows.Forms.DragDropEffects.None
            End If

            'マウスの下にあるノードを調べる
            If e.Effect <> System.Windows.Forms.DragDropEffects.None Then
                itemTree = DirectCast(sender, System.Windows.Forms.TreeView)
                ' e.X and e.Y are screen coordinates, so they are converted to tree client
                ' coordinates before the hit test.
                node_Target = itemTree.GetNodeAt(itemTree.PointToClient(New System.Drawing.Point(e.X, e.Y)))
                node_Source = DirectCast(e.Data.GetData(GetType(System.Windows.Forms.TreeNode)), System.Windows.Forms.TreeNode)

                'マウスの下のノードがドラッグしているノードの子でないか調べる
                If node_Target IsNot Nothing AndAlso node_Target IsNot node_Source AndAlso Not (IsChildNode(node_Source, node_Target)) Then
                    'マウスの下のノードがドラッグしたノードの子でないならば、
                    'マウスの下のノードを選択する
                    If Not node_Target.IsSelected Then
                        ' The hovered node becomes the selection, which is both the visual
                        ' feedback and the level that DragDrop's depth check reads.
                        itemTree.SelectedNode = node_Target
                    End If
                Else
                    '自分がドラッグしているノードの子であれば、受け入れない
                    e.Effect = System.Windows.Forms.DragDropEffects.None
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>
    ''' DragDropイベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub tv_Plot_Outline_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Try
            'ドラッグされているデータがTreeNodeか調べる
            If e.Data.GetDataPresent(GetType(System.Windows.Forms.TreeNode)) Then
                'コントロール変数
                Dim itemTree As System.Windows.Forms.TreeView
                Dim node_Source As System.Windows.Forms.TreeNode
                Dim node_Target As System.Windows.Forms.TreeNode
                Dim node_Copied As System.Windows.Forms.TreeNode

                '作業変数
                Dim i_SourceLevel As Integer
                Dim i_SourceTotal_Child As Integer
                Dim i_Tmp_Loop1 As Integer

                'ドロップされたデータを取得
                itemTree = DirectCast(sender, System.Windows.Forms.TreeView)
                ' The node under the pointer is found again here, because the drop point can
                ' differ from the last DragOver.
                node_Source = DirectCast(e.Data.GetData(GetType(System.Windows.Forms.TreeNode)), System.Windows.Forms.TreeNode)

                'ドロップ先のノードを取得する
                node_Target = itemTree.GetNodeAt(itemTree.PointToClient(New Point(e.X, e.Y)))

                'Ctrlキーが押されているか調べる
                If (e.KeyState And 8) = 8 And (e.AllowedEffect And System.Windows.Forms.DragDropEffects.Copy) = _
                    System.Windows.Forms.DragDropEffects.Copy Then
                    'ノードをコピーするときは、コピー先の子ではなく、
                    '兄弟ノードとするため、親ノードを求める

                    node_Target = node_Target.Parent
                End If

                'ドロップ先がドラッグしているノードもしくはその子ノードで
                'ないことを確認する
                If node_Target IsNot Nothing AndAlso node_Target IsNot node_Source AndAlso Not (IsChildNode(node_Source, node_Target)) Then
                    'コピー作成
                    node_Copied = DirectCast(node_Source.Clone, System.Windows.Forms.TreeNode)

                    '元の階層数を調べる
                    i_SourceLevel = 1
                    ' Counts how many levels the dragged subtree spans: 1 for a leaf, 2 with
                    ' children, 3 if any child has children.
                    If node_Source.GetNodeCount(False) <> 0 Then
                        'Level2以上の時
                        i_SourceLevel = 2
                        i_SourceTotal_Child = node_Source.GetNodeCount(False)

                        For i_Tmp_Loop1 = 0 To i_SourceTotal_Child - 1
                            If node_Source.Nodes(i_Tmp_Loop1).GetNodeCount(False) <> 0 Then
                                'Level3
                                i_SourceLevel = 3
                            End If
                        Next
                    End If

                    'ドロップを許可するか？（選択しているノードのレベル合計）　自分のコピーだからなし
                    i_SourceLevel = i_SourceLevel + tv_Plot_Outline.SelectedNode.Level
                    ' SelectedNode is the node DragOver last selected under the pointer; the root
                    ' has Level 0. Example: a node with children only (2) dropped on a Level 1
                    ' node gives 3 and is allowed, so its children end at Level 3. The same node
                    ' on a Level 2 node gives 4 and is refused. This keeps every node within the
                    ' three levels SaveTreeViewLayout walks.
                    If i_SourceLevel <= 3 Then
                        '自分を含めて4階層目まで許可

                        'ノードに追加
                        node_Target.Nodes.Add(node_Copied)
                        'ドラッグしたノードを削除する
                        If e.Effect = System.Windows.Forms.DragDropEffects.Move Then node_Source.Remove()
                        '追加されたノードを展開
                        node_Target.Expand()
                        'コピーノードを選択
                        itemTree.SelectedNode = node_Copied

                    Else
                        'Level4より上の位置にドロップされた場合
                        MessageBox.Show("4階層より深い位置に追加は出来ません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        ' Nothing is added or removed, so the dragged node is kept where it was.
                        e.Effect = DragDropEffects.None

                    End If
                Else
                    ' Setting None tells the drag source that the drop did nothing.
                    e.Effect = DragDropEffects.None
                End If
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' ノードの子要素かどうかを調べる
    ''' </summary>
    ''' <param name="parentNode">親要素となりうるノード</param>
    ''' <param name="childNode">子要素となりうるノード</param>
    ''' <returns >子要素ならTrue</returns >
    ''' <remarks></remarks>
    Private Shared Function IsChildNode(ByVal parentNode As System.Windows.Forms.TreeNode, ByVal childNode As System.Windows.Forms.TreeNode) As Boolean
        'childNodeはparentNodeの子要素か調べる
        If childNode.Parent Is parentNode Then
            Return True
        End If

        'さらに子要素をチェックする
        If childNode.Parent IsNot Nothing Then
            Return IsChildNode(parentNode, childNode.Parent)
        End If

        ' The root was reached without meeting parentNode, so parentNode is not an ancestor.
        Return False


    End Function
#End Region

    ''' <summary>プロットを開いたときの処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tab_Plot_Enter(sender As Object, e As EventArgs) Handles tab_Plot.Enter
        Try
            'プロットtreeview最初の行にフォーカス
            If tv_Plot_Outline.SelectedNode Is Nothing Then
                ' Selects the first child of the root when nothing is selected. If the root has no
                ' children, FirstNode is Nothing and no node ends up selected.
                tv_Plot_Outline.SelectedNode = tv_Plot_Outline.Nodes(0).FirstNode
            End If

            ' Expands every branch each time the tab is entered, so branches the user collapsed
            ' open again.
            tv_Plot_Outline.ExpandAll()
            tv_Plot_Outline.Focus()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub menu_Write_Click(sender As Object, e As EventArgs) Handles menu_Write.Click
        Try
            ' Write mode opens only when the grid has more than one row. The main form is hidden
            ' while the modal dialog runs, and ShowDialog returns only after that form closes.
            If dgv_CSVFile.RowCount > 1 Then
                Me.Hide()
                My.Forms.frm_WriteMode.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>アイデア編集</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub list_Idea_Idea_DoubleClick(sender As Object, e As EventArgs) Handles list_Idea_Idea.DoubleClick
        Try
            ' A double-click runs the edit button's handler, passing the list view as the sender.
            btn_Idea_Edit_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the rows whose int_Fukusen_Kaishu cell is True; Plot_FukusenCount subtracts this
    ''' count from its own.
    ''' </summary>
    Private Function FukusenKaishuCount() As Integer
        Dim int_FukusenKaishu As Integer = 0

        For i_cnt As Integer = 0 To dgv_CSVFile.RowCount - 1
            If dgv_CSVFile(Pstrc_Plotrows.int_Fukusen_Kaishu, i_cnt).Value = True Then
                int_FukusenKaishu = int_FukusenKaishu + 1
            End If
        Next

        FukusenKaishuCount = int_FukusenKaishu

    End Function

    Private Sub tsmi_TreeViewAdd_Click(sender As Object, e As EventArgs) Handles tsmi_TreeViewAdd.Click
        Try
            ' The tree's context menu reuses the add button's handler, so both follow the same
            ' path.
            btn_Plot_Add_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub tsmi_TreeViewDel_Click(sender As Object, e As EventArgs) Handles tsmi_TreeViewDel.Click
        Try
            ' The tree's context menu reuses the delete button's handler, so both follow the same
            ' path.
            btn_Plot_Delete_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


End Class
