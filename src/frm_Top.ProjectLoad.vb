' Loads a project from a folder that holds two CSV files into the main form: the plot file fills
' the grid dgv_CSVFile, from which a tree with a root and up to three levels below it is built,
' and the idea file fills a list view. frm_Top_Load is the one entry point for startup, the folder
' button and its own retries. It checks the files with EnableFiles, asks for a folder through
' OpenDirectory when needed, can create missing files with NewCSVFile, and then calls FormLoad and
' IdeaListRead. After loading, the grid remains the data source: selecting a tree node finds the
' grid row whose title matches the node text. The folder and the option checkboxes persist through
' My.Settings.
Imports System.IO.File

Imports System.IO

Partial Public Class frm_Top
    Inherits System.Windows.Forms.Form

    Private Sub frm_Top_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' The close is cancelled before menu_End_Click runs, so the window stays open unless
            ' menu_End_Click ends the program itself.
            e.Cancel = True
            menu_End_Click(sender, e)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "プログラムエラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ' Set once the form's first Load is done. Mono raises Load again each time ShowInTaskbar
    ' recreates the window, and that must not load the project a second time.
    Private bol_FormLoaded As Boolean

    Private Sub frm_Top_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dir_result As DialogResult
        Dim str_filepass As String
        Dim dia_result As DialogResult
        Dim str_Title As String

        ' Only a Load raised by the form after the first one is skipped; calls from the folder
        ' button pass the button as sender, and retries pass on the original sender, so both get
        ' through.
        If bol_FormLoaded AndAlso sender Is Me Then Exit Sub
        Try
            ' frm_Top_Load runs again from the folder button and its own retries, so each handler
            ' is removed before it is added and stays registered once.
            RemoveHandler Me.tv_Plot_Outline.ItemDrag, AddressOf Me.tv_Plot_Outline_ItemDrag
            RemoveHandler Me.tv_Plot_Outline.DragOver, AddressOf Me.tv_Plot_Outline_DragOver
            RemoveHandler Me.tv_Plot_Outline.DragDrop, AddressOf Me.tv_Plot_Outline_DragDrop
            AddHandler Me.tv_Plot_Outline.ItemDrag, AddressOf Me.tv_Plot_Outline_ItemDrag
            AddHandler Me.tv_Plot_Outline.DragOver, AddressOf Me.tv_Plot_Outline_DragOver
            AddHandler Me.tv_Plot_Outline.DragDrop, AddressOf Me.tv_Plot_Outline_DragDrop

            Me.tv_Plot_Outline.AllowDrop = True
            ni_MinTask.Visible = False
            ' SettingLoad must run first, because EnableFiles and FormLoad read the folder path it
            ' puts into Pstr_DirectoryFolder.
            SettingLoad()
            chk_Setting_Front_Click(sender, e)

            'ファイルの存在を調査
            str_filepass = ""
            Pbol_SanshoFlg = False
            ' sender.Text is late-bound. For the form it is the window caption, so EnableFiles
            ' checks the saved folder. A sender whose text starts with 参照 forces the folder dialog
            ' even when both files exist.
            If Microsoft.VisualBasic.Mid(sender.Text, 1, 2) <> "参照" Then
                str_filepass = EnableFiles()
            Else
                str_filepass = "参照"
            End If

            If str_filepass <> "" Then
                dir_result = OpenDirectory()
                If dir_result = Windows.Forms.DialogResult.OK Then

                    '再検索
                    str_filepass = EnableFiles()
                    If str_filepass = "" Then

                        'フォームクリア
                        tv_Plot_Outline.Nodes.Clear()
                        ' Mono's Clear leaves the removed node selected; .NET selects nothing.
                        tv_Plot_Outline.SelectedNode = Nothing
                        dgv_CSVFile.Rows.Clear()
                        list_Idea_Idea.Clear()
                        txt_Idea_Title.Text = ""
                        txt_Plot_Detail.Text = ""
                        txt_Plot_Title.Text = ""
                        txt_Plot_Detail.Text = ""
                        IdeaEditAfter()
                        If list_Idea_Idea.SelectedItems.Count = 0 Then
                            btn_Idea_Edit.Enabled = False
                            btn_Idea_Del.Enabled = False
                        End If

                        ' FormLoad adds to the emptied grid and tree, so the clearing above keeps
                        ' the previous project's rows out of the new one.
                        FormLoad()

                    Else

                        '無ければ新規で作成の確認
                        dia_result = MessageBox.Show(str_filepass & "が見当たりません、" & vbNewLine & "このフォルダに作成しますか？",
                                                     "ファイルの作成",
                                                     MessageBoxButtons.YesNo,
                                                     MessageBoxIcon.Question,
                                                     MessageBoxDefaultButton.Button2)
                        If dia_result = Windows.Forms.DialogResult.Yes Then

                            'フォームクリア
                            tv_Plot_Outline.Nodes.Clear()
                            tv_Plot_Outline.SelectedNode = Nothing
                            dgv_CSVFile.Rows.Clear()
                            list_Idea_Idea.Clear()
                            txt_Idea_Title.Text = ""
                            txt_Plot_Detail.Text = ""
                            txt_Plot_Title.Text = ""
                            txt_Plot_Detail.Text = ""

                            'Plot.csvを新規作成する
                            If str_filepass.IndexOf(Pstrc_FileNames.str_PlotFile) >= 0 Then
                                TopMost = False
                                str_Title = InputBox("始めにタイトルを入力してください、" & vbNewLine & "後で変更出来ますので仮で結構です", "新規プロジェクト", "")
                                If str_Title <> "" Then
                                    ' The single row added here becomes the project root once
                                    ' FormLoad gives it sort key 0 and puts it at the top of the
                                    ' tree.
                                    dgv_CSVFile.Rows.Add(str_Title, "", "", "", str_Title, "", 0, 0, "", "")

                                    'CSVファイル書き込み
                                    NewCSVFile(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_PlotFile)
                                Else
                                    ' An empty title (or a cancelled InputBox) starts the whole
                                    ' load again with the same sender, and Exit Sub stops this
                                    ' call from going on with a half-created project.
                                    frm_Top_Load(sender, e)
                                    Exit Sub
                                End If
                                TopMost = chk_Setting_Front.Checked
                            End If

                            'Idea.csvを新規作成する
                            If str_filepass.IndexOf(Pstrc_FileNames.str_IdeaFile) >= 0 Then

                                'CSVファイル書き込み
                                NewCSVFile(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_IdeaFile)
                            End If

                            FormLoad()
                            menu_Save_Click(sender, e)
                            tv_Plot_Outline.SelectedNode = tv_Plot_Outline.Nodes(0)
                            tv_Plot_Outline.Focus()
                        Else
                            'ファイル確認処理へ
                            frm_Top_Load(sender, e)
                        End If
                    End If


                ElseIf str_filepass <> "参照" Then

                    ' Cancelling the folder dialog at startup, with files missing, ends the
                    ' process, since there is nothing to show.
                    Me.Dispose()
                    Environment.Exit(0)
                Else
                    ' Cancelling a browse started from the button keeps the current project; the
                    ' flag makes FormLoad rebuild from the grid. A creation left without a title has
                    ' already cleared the grid, so then the kept folder is read again from its files.
                    Pbol_SanshoFlg = dgv_CSVFile.RowCount > 0
                    If Not Pbol_SanshoFlg Then
                        str_filepass = ""
                        FormLoad()
                    End If
                End If
            Else
                FormLoad()
            End If

            If Not Pbol_SanshoFlg Then
                If str_filepass <> "参照" Then
                    tv_Plot_Outline.ExpandAll()
                    IdeaListRead()
                Else
                    Me.Dispose()
                    Environment.Exit(0)
                End If
            Else
                ' The tree is cleared first because FormLoad only adds nodes. The positions are
                ' written to the grid before that, so scenes added since the last save keep theirs.
                SaveTreeViewLayout()
                tv_Plot_Outline.Nodes.Clear()
                tv_Plot_Outline.SelectedNode = Nothing
                FormLoad()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "プログラムエラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try
        ' The flag is set even if an exception was caught above, so a later Load raised by the
        ' form is still skipped.
        bol_FormLoaded = True
    End Sub

    ''' <summary>
    ''' Fills the detail panel by scanning every grid row for a Title equal to the node text. The
    ''' loop does not stop at a match, so if several rows share that text, the last one's values
    ''' stay on screen.
    ''' </summary>
    Private Sub tv_Plot_Outline_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_Plot_Outline.AfterSelect

        Dim i As Integer
        Dim j As Integer

        Try
            For i = 0 To dgv_CSVFile.RowCount - 1
                ' A row with a non-empty ProjectName is the root: only its title is shown, and
                ' editing, the Fukusen group and deletion are disabled.
                If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value <> "" And dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text() Then
                    txt_Plot_Title.Text = dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value
                    txt_Plot_Detail.Text = ""
                    chk_Plot_Setup.Checked = False
                    chk_Plot_Recovery.Checked = False
                    lbl_Plot_FukusenTateru.Text = ""
                    lbl_Plot_FukusenKaisyu.Text = ""
                    lbl_Plot_FukusenTateru2.Text = ""

                    txt_Plot_Detail.Enabled = False
                    gb_Plot_Fukusen.Enabled = False
                    btn_Plot_Delete.Enabled = False
                ElseIf dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value = tv_Plot_Outline.SelectedNode.Text() Then
                    txt_Plot_Detail.Enabled = True
                    gb_Plot_Fukusen.Enabled = True
                    btn_Plot_Delete.Enabled = True
                    txt_Plot_Title.Text = dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value
                    txt_Plot_Detail.Text = dgv_CSVFile.Item(Pstrc_Plotrows.int_Detail, i).Value
                    ' The check states come from implicit conversion of the cell values to
                    ' Boolean.
                    chk_Plot_Setup.Checked = dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Tateru, i).Value
                    lbl_Plot_FukusenTateru.Text = dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, i).Value
                    chk_Plot_Recovery.Checked = dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Kaishu, i).Value
                    lbl_Plot_FukusenKaisyu.Text = dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i).Value

                    lbl_Plot_FukusenTateru2.Text = ""
                    ' Finds the row whose Title equals this row's Fukusen_KaishuTitle and shows
                    ' that row's Fukusen_Memo. The first match wins, and the label stays empty if
                    ' no row matches.
                    For j = 0 To dgv_CSVFile.RowCount - 1
                        If dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, j).Value = dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_KaishuTitle, i).Value Then
                            lbl_Plot_FukusenTateru2.Text = dgv_CSVFile.Item(Pstrc_Plotrows.int_Fukusen_Memo, j).Value
                            Exit For
                        End If
                    Next j

                    btn_Plot_Delete.Enabled = True
                End If
            Next i
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "プログラムエラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub btn_Setting_Directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Setting_Directory.Click

        Try
            frm_Top_Load(sender, e)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "プログラムエラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Function OpenDirectory() As DialogResult

        Dim DialogResult As DialogResult

        ' A cancelled dialog leaves Pstr_DirectoryFolder and the settings untouched, so the
        ' current folder stays in use.
        fbd_CSVDirctory.Description = "フォルダを指定してください。"

        'ルートフォルダー を選択できるようにする
        '指定しない場合、共有ドキュメントの位置が変わることがある
        fbd_CSVDirctory.RootFolder = Environment.SpecialFolder.Desktop

        '新しいフォルダーボタンの表示有無
        fbd_CSVDirctory.ShowNewFolderButton = True

        'ダイアログを表示する
        DialogResult = fbd_CSVDirctory.ShowDialog(Me)

        If DialogResult = Windows.Forms.DialogResult.OK Then
            Pstr_DirectoryFolder = fbd_CSVDirctory.SelectedPath
            ' A newly chosen folder resets int_ListResume to 0 and saves it immediately.
            My.Settings.int_ListResume = 0
            My.Settings.Save()
        End If

        Return DialogResult

    End Function

    ''' <summary>
    ''' Returns "" when both files exist in Pstr_DirectoryFolder. Otherwise it returns the missing
    ''' names, joined with "と" when both are absent, for example str_PlotFile &amp; "と" &amp;
    ''' str_IdeaFile. The caller shows this text and searches it with IndexOf.
    ''' </summary>
    Private Function EnableFiles() As String

        Dim str As String = ""

        'ファイルの存在チェック(Plot.csv)
        If File.Exists(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_PlotFile) = False Then
            str = Pstrc_FileNames.str_PlotFile
        End If

        'ファイルの存在チェック(Idea.csv)
        If File.Exists(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_IdeaFile) = False Then
            If str <> "" Then
                str = str & "と" & Pstrc_FileNames.str_IdeaFile
            Else
                str = Pstrc_FileNames.str_IdeaFile
            End If
        End If

        Return str

    End Function
    Private Sub NewCSVFile(ByVal str_FilePass As String)

        ' File.Create makes an empty file (or empties an existing one), and the Using block closes
        ' it at once so the parser in FormLoad or IdeaListRead can open it.
        Using fs As FileStream = File.Create(str_FilePass)

        End Using

    End Sub

    ''' <summary>
    ''' Reads the plot CSV into the grid unless Pbol_SanshoFlg says the grid is already loaded. It
    ''' then gives every row a sort key, sorts, and adds tree nodes in sorted order. Only the root
    ''' goes to the top level; the others go under Nodes(0).
    ''' </summary>
    Private Sub FormLoad()

        Dim TextFieldParser As FileIO.TextFieldParser
        Dim Line As String()
        Dim i As Integer
        Dim str_SyouNo As String
        Dim str_SetsuNo As String
        Dim str_KouNo As String
        Dim siNum As Integer

        ' P_MojiCodeChange runs on the file before the parser opens it as UTF-8.
        P_MojiCodeChange(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_PlotFile)

        'CSVファイル読込
        TextFieldParser = New FileIO.TextFieldParser(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_PlotFile, System.Text.Encoding.GetEncoding("UTF-8"))

        '区切り文字はコンマ
        TextFieldParser.TextFieldType = FileIO.FieldType.Delimited
        TextFieldParser.Delimiters = New String() {","}

        'フィールドが引用符で囲まれている場合の設定
        TextFieldParser.HasFieldsEnclosedInQuotes = True

        'フィールドに前後のスペースの設定
        TextFieldParser.TrimWhiteSpace = True

        Try
            'CSVデータをテンプレートに読み込み
            If Pbol_SanshoFlg = False Then
                While Not TextFieldParser.EndOfData
                    Line = TextFieldParser.ReadFields

                    For i = 0 To Line.Count - 1
                        If i = Pstrc_Plotrows.int_Detail Then
                            ' The detail column stores line breaks as the two characters \| ,
                            ' which are turned back into newlines here.
                            Line(i) = Line(i).Replace("\|", System.Environment.NewLine)
                        End If
                    Next i

                    dgv_CSVFile.Rows.Add(Line)
                End While
            End If
            For i = 0 To dgv_CSVFile.RowCount - 1
                ' The first row read is the project root and gets the key 0, so it sorts first. Every
                ' other row must hold a number in column 1, because CInt of an empty string throws;
                ' columns 2 and 3 may be empty.
                If i = 0 Then
                    dgv_CSVFile.Item(Pstrc_Plotrows.int_ShouSetsuKouSort, i).Value = 0
                Else
                    ' Key = (Shou+1) + (Setsu+1)*1000 + (Kou+1)*10000, with empty Setsu or Kou
                    ' adding nothing. For example, Shou 2 alone gives 3, Shou 2 Setsu 1 gives
                    ' 2003, and adding Kou 0 gives 12003. With Shou below 999 and Setsu below 9,
                    ' every deeper row sorts after every shallower one.
                    siNum = CInt(dgv_CSVFile.Item(Pstrc_Plotrows.int_Shou, i).Value) + 1
                    If CStr(dgv_CSVFile.Item(Pstrc_Plotrows.int_Setsu, i).Value) <> "" Then
                        siNum = siNum + (CInt(dgv_CSVFile.Item(Pstrc_Plotrows.int_Setsu, i).Value) + 1) * 1000
                    End If
                    If CStr(dgv_CSVFile.Item(Pstrc_Plotrows.int_Kou, i).Value) <> "" Then
                        siNum = siNum + (CInt(dgv_CSVFile.Item(Pstrc_Plotrows.int_Kou, i).Value) + 1) * 10000
                    End If
                    dgv_CSVFile.Item(Pstrc_Plotrows.int_ShouSetsuKouSort, i).Value = siNum
                End If
            Next i

            ' This ordering is what lets the Insert calls below work: a parent is always added
            ' before its children, and siblings arrive by ascending index. Sections, for instance,
            ' sort by Setsu first, so each Setsu 0 exists before any Setsu 1 is inserted at index
            ' 1.
            dgv_CSVFile.Sort(dgv_SyouSetsuKouSort, System.ComponentModel.ListSortDirection.Ascending)

            'ツリービューにデータセット
            For i = 0 To dgv_CSVFile.RowCount - 1
                If dgv_CSVFile.Item(Pstrc_Plotrows.int_ProjectName, i).Value <> "" Then
                    tv_Plot_Outline.Nodes.Add(dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value)
                ElseIf CStr(dgv_CSVFile.Item(Pstrc_Plotrows.int_Setsu, i).Value) = "" Then
                    str_SyouNo = dgv_CSVFile.Item(Pstrc_Plotrows.int_Shou, i).Value
                    ' Shou is the node's index among the root's children, so Shou values need to
                    ' run from 0 without gaps for Insert to accept them.
                    tv_Plot_Outline.Nodes(0).Nodes.Insert(CInt(str_SyouNo), New TreeNode(dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value))
                ElseIf CStr(dgv_CSVFile.Item(Pstrc_Plotrows.int_Kou, i).Value) = "" Then
                    str_SyouNo = dgv_CSVFile.Item(Pstrc_Plotrows.int_Shou, i).Value
                    str_SetsuNo = dgv_CSVFile.Item(Pstrc_Plotrows.int_Setsu, i).Value

                    tv_Plot_Outline.Nodes(0).Nodes(CInt(str_SyouNo)).Nodes.Insert(CInt(str_SetsuNo), dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value)
                Else
                    str_SyouNo = dgv_CSVFile.Item(Pstrc_Plotrows.int_Shou, i).Value
                    str_SetsuNo = dgv_CSVFile.Item(Pstrc_Plotrows.int_Setsu, i).Value
                    str_KouNo = dgv_CSVFile.Item(Pstrc_Plotrows.int_Kou, i).Value

                    tv_Plot_Outline.Nodes(0).Nodes(CInt(str_SyouNo)).Nodes(CInt(str_SetsuNo)).Nodes.Insert(CInt(str_KouNo), dgv_CSVFile.Item(Pstrc_Plotrows.int_Title, i).Value)
                End If
            Next i

            ' More than one row means the project has content beyond the root; with only the root,
            ' writing is disabled and the root is selected so the user starts there.
            If dgv_CSVFile.RowCount > 1 Then
                menu_Write.Enabled = True
            Else
                menu_Write.Enabled = False
                tv_Plot_Outline.SelectedNode = tv_Plot_Outline.Nodes(0)
                tv_Plot_Outline.Focus()
            End If

            If chk_Setting_Count.Checked = True Then
                ' The Fukusen group caption shows a count only when the counting option is on.
                gb_Plot_Fukusen.Text = Plot_FukusenCount(FukusenKaishuCount())
            End If

        Finally
            ' The parser is closed even if parsing or tree building throws. The lines after
            ' Finally run only on success, so the folder is saved in the settings only once it has
            ' loaded.
            TextFieldParser.Close()
        End Try

        ni_MinTask.Visible = True
        txt_Setting_Filepass.Text = Pstr_DirectoryFolder
        My.Settings.str_Dirctorypass = Pstr_DirectoryFolder
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Copies the saved options into the checkboxes. Pstr_DirectoryFolder is taken from the
    ''' textbox, so the two agree from startup on.
    ''' </summary>
    Private Sub SettingLoad()

        txt_Setting_Filepass.Text = My.Settings.str_Dirctorypass
        Pstr_DirectoryFolder = txt_Setting_Filepass.Text
        chk_Setting_Delete.Checked = My.Settings.bol_Setting_Delete
        chk_Setting_Count.Checked = My.Settings.bol_Setting_Count
        chk_Setting_MinTask.Checked = My.Settings.bol_Setting_MinTask
        chk_Setting_Front.Checked = My.Settings.bol_Setting_Front

    End Sub

    Private Sub IdeaListRead()

        Dim TextFieldParser As FileIO.TextFieldParser
        Dim Line As String()
        Dim i As Integer

        ' ListView.Clear removes columns as well as items, so the two columns are added again on
        ' every call without piling up, even when frm_Top_Load reads the list twice.
        list_Idea_Idea.Clear()


        list_Idea_Idea.View = View.Details
        list_Idea_Idea.Columns.Add("題名", 140)
        list_Idea_Idea.Columns.Add("詳細", 300)


        P_MojiCodeChange(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_IdeaFile)
        'CSVファイル読込
        TextFieldParser = New FileIO.TextFieldParser(Pstr_DirectoryFolder & "\" & Pstrc_FileNames.str_IdeaFile, System.Text.Encoding.UTF8)

        '区切り文字はコンマ
        TextFieldParser.TextFieldType = FileIO.FieldType.Delimited
        TextFieldParser.Delimiters = New String() {","}

        'フィールドが引用符で囲まれている場合の設定
        TextFieldParser.HasFieldsEnclosedInQuotes = True

        'フィールドに前後のスペースの設定
        TextFieldParser.TrimWhiteSpace = True

        Try
            'CSVデータをテンプレートに読み込み
            While Not TextFieldParser.EndOfData
                Line = TextFieldParser.ReadFields
                For i = 0 To Line.Count - 1
                    ' Field 1, the detail, holds line breaks encoded as \| like the plot file's
                    ' detail column.
                    If i = 1 Then
                        Line(i) = Line(i).Replace("\|", System.Environment.NewLine)
                    End If
                Next i
                ' The first field becomes the item text and the rest become subitems, matching the
                ' title and detail columns.
                list_Idea_Idea.Items.Add(New ListViewItem(Line))
            End While

        Finally
            TextFieldParser.Close()
        End Try

    End Sub


    Private Sub list_Idea_Idea_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles list_Idea_Idea.SelectedIndexChanged

        Try
            ' Edit and delete are enabled only while an item is selected, which keeps
            ' btn_Idea_Edit_Click from reading SelectedItems(0) on an empty selection.
            If list_Idea_Idea.SelectedIndices.Count = 0 Then
                btn_Idea_Edit.Enabled = False
                btn_Idea_Del.Enabled = False
            Else
                btn_Idea_Edit.Enabled = True
                btn_Idea_Del.Enabled = True
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "プログラムエラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub btn_Idea_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Idea_Edit.Click

        Try
            Dim lvitem As ListViewItem

            lvitem = list_Idea_Idea.SelectedItems(0)
            ' The selected index is kept as text in a hidden textbox, so it is still available
            ' after the edit group has taken focus.
            txt_Idea_Hidden_Index.Text = CStr(list_Idea_Idea.SelectedItems(0).Index)

            ' Add and delete are disabled during editing so the stored index still points at the
            ' item being changed.
            btn_Idea_Add.Enabled = False
            btn_Idea_Del.Enabled = False

            gb_Idea_Edit.Visible = True
            txt_Idea_Title.Text = lvitem.Text
            txt_Idea_Detail.Text = lvitem.SubItems(1).Text
            ' The OK button caption switches to 変更, marking the edit group as changing an existing
            ' idea rather than adding one.
            btn_Idea_OK.Text = "変更(&R)"

            Me.ActiveControl = txt_Idea_Title
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "プログラムエラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End Try

    End Sub
End Class
