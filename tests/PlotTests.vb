Imports System.ComponentModel
Imports ぷろっとプロット.My

''' <summary>What rests on a loaded project, through the main form's own handlers.</summary>
Public Class PlotTests

    <Fact>
    Public Sub StartOpensTheKeptFolderAndShowsOutlineAndIdeas()
        ' The default NewFolder content has to load into the outline, the grid and the idea list,
        ' and leave the writing menu enabled.
        Dim form As frm_Top = Open(NewFolder())

        Assert.Equal(Story, Outline(form.tv_Plot_Outline.Nodes))
        ' Cell 5 of a row holds the scene's detail, and its two lines come back joined by
        ' Environment.NewLine.
        Assert.Equal("主人公が鍵を拾う" & Environment.NewLine & "雨の日", Row(form, "出会い").Cells(5).Value)
        Assert.Equal({"アイデア1"}, Ideas(form))
        Assert.True(form.menu_Write.Enabled)
    End Sub

    <Fact>
    Public Sub AddPutsATypedSceneBelowTheSelectedOne()
        ' idea:="" leaves the idea list empty, so the single string answer is all this Add needs.
        ' Tests with ideas present answer a yes/no question first.
        Dim form As frm_Top = Open(NewFolder(idea:=""))
        Pick(form, "第二章")

        Using New Answers("再会")
            Click(form, "btn_Plot_Add_Click")
        End Using

        ' With a chapter picked, the typed scene goes in after 別れ, at the end of that chapter's
        ' children.
        Assert.Equal("テスト物語(第一章(出会い),第二章(別れ,再会))", Outline(form.tv_Plot_Outline.Nodes))
        Assert.NotNull(Row(form, "再会"))
    End Sub

    <Fact>
    Public Sub AddTakesAnIdeaOffTheListAndRefusesDuplicatesAndAFifthLevel()
        Dim form As frm_Top = Open(NewFolder())
        Pick(form, "出会い")
        ' Yes opens the idea chooser, and the callback picks the first idea and confirms it.
        Using New Answers(DialogResult.Yes, Sub(chooser As frm_IdeaChoose)
                                               chooser.list_IdeaChoose_Idea.Items(0).Selected = True
                                               Click(chooser, "btn_IdeaChoose_OK_Click")
                                           End Sub)
            Click(form, "btn_Plot_Add_Click")
        End Using
        ' The chosen idea becomes a child of 出会い. Its detail "詳細1" moves into cell 5, and the idea
        ' list ends up empty.
        Assert.Equal("テスト物語(第一章(出会い(アイデア1)),第二章(別れ))", Outline(form.tv_Plot_Outline.Nodes))
        Assert.Equal("詳細1", Row(form, "アイデア1").Cells(5).Value)
        Assert.Empty(Ideas(form))

        ' アイデア1 is on the fourth level (story, chapter, scene, idea), so adding under it would
        ' make a fifth level; the refusal shows only an error.
        Pick(form, "アイデア1")
        Using answers As New Answers(DialogResult.OK)
            Click(form, "btn_Plot_Add_Click")
            Assert.Equal({"エラー"}, answers.Captions)
        End Using
        Pick(form, "第一章")
        ' 別れ already sits under 第二章. Putting the same title under 第一章 is refused, so titles must
        ' be unique across the tree, not only among siblings. No yes/no question comes first
        ' because the idea list is empty by now.
        Using answers As New Answers("別れ", DialogResult.OK)
            Click(form, "btn_Plot_Add_Click")
            Assert.Equal({"新しい項目の追加", "エラー"}, answers.Captions)
        End Using
        ' Neither refused add has changed the tree.
        Assert.Equal("テスト物語(第一章(出会い(アイデア1)),第二章(別れ))", Outline(form.tv_Plot_Outline.Nodes))
    End Sub

    <Fact>
    Public Sub DeletingTheLastSceneReturnsItToTheIdeas()
        Dim form As frm_Top = Open(NewFolder())
        Pick(form, "別れ")

        ' Only one confirmation, captioned "プロットの削除", is asked before the delete.
        Using answers As New Answers(DialogResult.Yes)
            Click(form, "btn_Plot_Delete_Click")
            Assert.Equal({"プロットの削除"}, answers.Captions)
        End Using

        Assert.Equal("テスト物語(第一章(出会い),第二章)", Outline(form.tv_Plot_Outline.Nodes))
        Assert.Null(Row(form, "別れ"))
        ' With the default setting, the deleted scene joins the end of the idea list, and its
        ' detail becomes the idea's detail.
        Assert.Equal({"アイデア1", "別れ"}, Ideas(form))
        Assert.Equal("鍵で扉を開ける", form.list_Idea_Idea.Items(1).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub DeletingTakesTheSubtreeAndKeepsTheIdeasWithTheSettingOff()
        Dim form As frm_Top = Open(NewFolder())
        ' With this setting off, the whole subtree under 第一章 goes, and nothing is added to the
        ' ideas.
        form.chk_Setting_Delete.Checked = False
        Pick(form, "第一章")

        Using New Answers(DialogResult.Yes)
            Click(form, "btn_Plot_Delete_Click")
        End Using

        Assert.Equal("テスト物語(第二章(別れ))", Outline(form.tv_Plot_Outline.Nodes))
        Assert.Null(Row(form, "出会い"))
        Assert.Equal({"アイデア1"}, Ideas(form))
        ' 別れ still resolves the deleted set-up, which the caption reports.
        Assert.Equal("伏線：削除された伏線箇所があります", form.gb_Plot_Fukusen.Text)
    End Sub

    <Fact>
    Public Sub EditingTheTitleRenamesNodeAndRow()
        Dim form As frm_Top = Open(NewFolder())
        Pick(form, "出会い")

        ' No handler is called here: changing the two text boxes alone updates both the node text
        ' and the row's title and detail.
        form.txt_Plot_Title.Text = "再会"
        form.txt_Plot_Detail.Text = "新しい詳細"

        Assert.Equal("テスト物語(第一章(再会),第二章(別れ))", Outline(form.tv_Plot_Outline.Nodes))
        Assert.Equal("新しい詳細", Row(form, "再会").Cells(5).Value)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("別れ")>
    Public Sub AnEmptyOrDuplicateTitleIsRefused(title As String)
        Dim form As frm_Top = Open(NewFolder())
        Pick(form, "出会い")
        form.txt_Plot_Title.Text = title
        ' The Validating handler gets a fresh CancelEventArgs. A refused title must show an error
        ' and set Cancel, which keeps the focus on the title box.
        Dim e As New CancelEventArgs()

        Using answers As New Answers(DialogResult.OK)
            Invoke(form, "txt_Plot_Title_Validating", form.txt_Plot_Title, e)
            Assert.Equal({"エラー"}, answers.Captions)
        End Using
        Assert.True(e.Cancel)
    End Sub

    <Fact>
    Public Sub DraggingASceneOntoAnotherChapterMovesItAndWithCtrlCopiesItBeside()
        Dim form As frm_Top = Open(NewFolder())

        ' Dropping a scene onto another chapter appends it to that chapter's children, after 別れ.
        Drag(form, Node(form, "出会い"), Node(form, "第二章"))
        Assert.Equal("テスト物語(第一章,第二章(別れ,出会い))", Outline(form.tv_Plot_Outline.Nodes))

        ' With Ctrl held, 別れ is copied and stays where it was. The copy lands at the end of the
        ' story's top level, not inside 第一章.
        Drag(form, Node(form, "別れ"), Node(form, "第一章"), keys:=8)
        Assert.Equal("テスト物語(第一章,第二章(別れ,出会い),別れ)", Outline(form.tv_Plot_Outline.Nodes))
    End Sub

    <Fact>
    Public Sub DraggingAfterTheFolderDialogWasCancelledMovesTheSceneOnce()
        Dim form As frm_Top = Open(NewFolder())
        ' The folder dialog is opened and cancelled first. The drag that follows must still
        ' produce exactly one move.
        Using New Answers(DialogResult.Cancel)
            Invoke(form, "btn_Setting_Directory_Click", form.btn_Setting_Directory, EventArgs.Empty)
        End Using

        Drag(form, Node(form, "出会い"), Node(form, "第二章"))

        Assert.Equal("テスト物語(第一章,第二章(別れ,出会い))", Outline(form.tv_Plot_Outline.Nodes))
    End Sub

    <Fact>
    Public Sub DroppingASubtreeDeeperThanFourLevelsLeavesTheTree()
        Dim form As frm_Top = Open(NewFolder())

        Using answers As New Answers(DialogResult.OK)
            ' 別れ is on the third level. Dropping 第一章 onto it would put 第一章 on the fourth level and
            ' 出会い on the fifth, so the drop is refused with an error and the tree stays as Story.
            Drag(form, Node(form, "第一章"), Node(form, "別れ"))
            Assert.Equal({"エラー"}, answers.Captions)
        End Using

        Assert.Equal(Story, Outline(form.tv_Plot_Outline.Nodes))
    End Sub

    <Fact>
    Public Sub ForeshadowingSetUpAtOneSceneIsResolvedAtAnother()
        Dim form As frm_Top = Open(NewFolder())
        ' The group caption is plain "伏線" while nothing is unresolved.
        Assert.Equal("伏線", form.gb_Plot_Fukusen.Text)

        Pick(form, "第一章")
        ' The box is checked before the click handler runs. The handler's prompt is answered with
        ' the memo, which lands in cell 8.
        form.chk_Plot_Setup.Checked = True
        Using New Answers("扉の鍵")
            Click(form, "chk_Plot_Setup_Click")
        End Using
        Assert.Equal("扉の鍵", Row(form, "第一章").Cells(8).Value)
        Assert.Equal("伏線：未回収が1件あります", form.gb_Plot_Fukusen.Text)

        Dim listed As String() = Nothing
        Pick(form, "第二章")
        ' The recovery dialog lists the titles of unresolved set-ups. Choosing index 0 stores that
        ' title in cell 9 of 第二章, and the caption returns to plain.
        form.chk_Plot_Recovery.Checked = True
        Using New Answers(Sub(dialog As frm_Fukusen)
                              listed = dialog.list_Fukusen.Items.Cast(Of String).ToArray()
                              dialog.list_Fukusen.SelectedIndex = 0
                              Click(dialog, "btn_OK_Click")
                          End Sub)
            Click(form, "chk_Plot_Recovery_Click")
        End Using
        Assert.Equal({"第一章"}, listed)
        Assert.Equal("第一章", Row(form, "第二章").Cells(9).Value)
        Assert.Equal("伏線", form.gb_Plot_Fukusen.Text)
    End Sub

    <Fact>
    Public Sub UndoingASetUpClearsTheScenesThatResolvedIt()
        Dim form As frm_Top = Open(NewFolder())
        Pick(form, "出会い")

        ' Unchecking the set-up on 出会い resets its cell 6 to "0" and clears its memo in cell 8. It
        ' also clears cells 7 and 9 of 別れ, which had resolved it.
        form.chk_Plot_Setup.Checked = False
        Click(form, "chk_Plot_Setup_Click")

        Assert.Equal({"0", "", "0", ""}, {CStr(Row(form, "出会い").Cells(6).Value), CStr(Row(form, "出会い").Cells(8).Value),
                                          CStr(Row(form, "別れ").Cells(7).Value), CStr(Row(form, "別れ").Cells(9).Value)})
        Assert.Equal("伏線", form.gb_Plot_Fukusen.Text)
    End Sub

    <Fact>
    Public Sub SaveWritesPositionsAndLineBreaksAndTheFileLoadsBack()
        Dim folder As String = NewFolder()
        Dim form As frm_Top = Open(folder)
        Pick(form, "第一章")
        ' No declines taking an idea, and "再会" is then typed as the new scene under 第一章.
        Using New Answers(DialogResult.No, "再会")
            Click(form, "btn_Plot_Add_Click")
        End Using
        Pick(form, "別れ")
        form.txt_Plot_Detail.Text = "一行目" & Environment.NewLine & "二行目"

        ' An Answers with no responses: since the project folder is already known, saving must not
        ' open any dialog.
        Using answers As New Answers()
            Click(form, "menu_Save_Click")
            Assert.Empty(answers.Captions)
        End Using

        Dim bytes As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(folder, "Plot.csv"))
        ' The saved Plot.csv starts with the UTF-8 byte order mark EF BB BF.
        Assert.Equal({&HEF, &HBB, &HBF}, bytes.Take(3).Select(Function(b) CInt(b)))
        Dim lines As String() = IO.File.ReadAllLines(IO.Path.Combine(folder, "Plot.csv"))
        ' 再会 is saved as chapter position 0, scene position 1, with an empty detail and no
        ' foreshadowing.
        Assert.Contains(",0,1,,再会,,0,0,,", lines)
        ' 別れ is saved at 1,0. Its two-line detail is stored as "一行目\|二行目", so the record stays on
        ' one line. It carries -1 and the resolved title 出会い.
        Assert.Contains(",1,0,,別れ,一行目\|二行目,0,-1,,出会い", lines)
        Assert.Equal({"アイデア1,詳細1"}, IO.File.ReadAllLines(IO.Path.Combine(folder, "Idea.csv")))

        ' Reopening the folder must rebuild the same order and turn "\|" back into a line break.
        form = Open(folder)
        Assert.Equal("テスト物語(第一章(出会い,再会),第二章(別れ))", Outline(form.tv_Plot_Outline.Nodes))
        Assert.Equal("一行目" & Environment.NewLine & "二行目", Row(form, "別れ").Cells(5).Value)
    End Sub

    <Fact>
    Public Sub ExitAsksWhetherToSaveAndCancelKeepsTheWindow()
        Dim form As frm_Top = Open(NewFolder())

        ' Close draws the Cancel answer, and menu_End draws the two No answers. All three prompts
        ' are captioned "確認", and the window survives them.
        Using answers As New Answers(DialogResult.Cancel, DialogResult.No, DialogResult.No)
            form.Close()
            Click(form, "menu_End_Click")
            Assert.Equal({"確認", "確認", "確認"}, answers.Captions)
        End Using

        Assert.False(form.IsDisposed)
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub WriteModeListsTheOutlineShowsASceneAndResumesThere()
        Dim form As frm_Top = Open(NewFolder())
        Dim listed As String() = Nothing
        Dim shown As String = Nothing
        Using New Answers(Sub(dialog As frm_WriteMode)
                              listed = dialog.list_Outline.Items.Cast(Of String).ToArray()
                              ' Index 3 is the indented 別れ. Its text shows title, detail, the
                              ' resolved set-up's title and that set-up's memo.
                              dialog.list_Outline.SelectedIndex = 3
                              shown = dialog.txt_WriteMode.Text
                              Click(dialog, "btn_PlotMode_Click")
                          End Sub)
            Click(form, "menu_Write_Click")
        End Using

        ' Scenes are listed under their chapter, indented by four full-width spaces.
        Assert.Equal({"第一章", "　　　　出会い", "第二章", "　　　　別れ"}, listed)
        Assert.Equal("【題名】" & vbCrLf & "別れ" & vbCrLf & vbCrLf & "【詳細】" & vbCrLf & "鍵で扉を開ける" & vbCrLf & vbCrLf &
                     "【伏線回収タイトル】" & vbCrLf & "『出会い』" & vbCrLf & vbCrLf & "鍵の秘密", shown)
        Assert.True(form.Visible)

        Dim resumed As Integer = -1
        Dim keptOpen As Boolean
        Using New Answers(Sub(dialog As frm_WriteMode)
                              ' The second opening must start at index 3, where the first one left
                              ' off.
                              resumed = dialog.list_Outline.SelectedIndex
                              dialog.list_Outline.SelectedIndex = 1
                              shown = dialog.txt_WriteMode.Text
                              ' A window message is sent through the dialog's own WndProc and
                              ' pumped. The dialog must still be visible afterwards.
                              Invoke(dialog, "WndProc", Message.Create(dialog.Handle, &H10, IntPtr.Zero, IntPtr.Zero))
                              Application.DoEvents()
                              keptOpen = dialog.Visible
                              Click(dialog, "btn_PlotMode_Click")
                          End Sub)
            Click(form, "menu_Write_Click")
        End Using
        Assert.Equal(3, resumed)
        ' Index 1 is 出会い, whose own memo is shown under "【伏線メモ】".
        Assert.Contains("【伏線メモ】" & vbCrLf & "鍵の秘密", shown)
        Assert.True(keptOpen)
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub CancellingTheFolderDialogKeepsTheOutlineWithUnsavedScenes()
        Dim folder As String = NewFolder()
        Dim form As frm_Top = Open(folder)
        Using New Answers()
            Click(form, "menu_Save_Click")
        End Using
        Pick(form, "第一章")
        Using New Answers(DialogResult.No, "再会")
            Click(form, "btn_Plot_Add_Click")
        End Using

        Using answers As New Answers(DialogResult.Cancel)
            Invoke(form, "btn_Setting_Directory_Click", form.btn_Setting_Directory, EventArgs.Empty)
            Assert.Single(answers.Captions)
        End Using

        Assert.Equal("テスト物語(第一章(出会い,再会),第二章(別れ))", Outline(form.tv_Plot_Outline.Nodes))

        Using answers As New Answers(DialogResult.No, "Ghost")
            Click(form, "btn_Plot_Add_Click")
            Assert.Equal({"エラー"}, answers.Captions)
        End Using
        Assert.Null(Row(form, "Ghost"))
        Using New Answers()
            Click(form, "menu_Save_Click")
        End Using
        Assert.Equal("テスト物語(第一章(出会い,再会),第二章(別れ))", Outline(Open(folder).tv_Plot_Outline.Nodes))
    End Sub

    <Fact>
    Public Sub SettingOptionsTakeEffectAndAreSaved()
        Dim form As frm_Top = Open(NewFolder())
        ' Setting cell 6 of 第一章 to -1 makes one unresolved set-up, which the caption counts once
        ' counting is back on.
        Row(form, "第一章").Cells(6).Value = -1

        form.chk_Setting_Front.Checked = True
        Click(form, "chk_Setting_Front_Click")
        form.chk_Setting_Count.Checked = False
        ' With counting off, the caption stays plain even though a set-up is unresolved.
        Dim uncounted As String = form.gb_Plot_Fukusen.Text
        form.chk_Setting_Count.Checked = True
        form.chk_Setting_Delete.Checked = False
        Using New Answers()
            Click(form, "menu_Save_Click")
        End Using

        Assert.True(form.TopMost)
        Assert.Equal("伏線", uncounted)
        Assert.Equal("伏線：未回収が1件あります", form.gb_Plot_Fukusen.Text)
        Assert.False(MySettingsProperty.Settings.bol_Setting_Delete)
        Assert.True(MySettingsProperty.Settings.bol_Setting_Front)
    End Sub

    <Fact>
    Public Sub TrayHidesTheTaskbarButtonWithoutReloadingAndRestores()
        Dim form As frm_Top = Open(NewFolder())
        ' The row count is kept so the test can check that going to the tray does not reload the
        ' grid.
        Dim rows As Integer = form.dgv_CSVFile.RowCount
        ' Without a window manager nothing iconifies the window, and Mono reports it Normal.
        form.chk_Setting_MinTask.Checked = False
        form.WindowState = FormWindowState.Minimized
        Dim reported As Boolean
        ' The loop polls up to 40 times, 25 ms apart, for the window to report Minimized. reported
        ' then decides whether the minimized checks after menu_Task_Click apply.
        For i As Integer = 1 To 40
            Application.DoEvents()
            reported = form.WindowState = FormWindowState.Minimized
            If reported Then Exit For
            Threading.Thread.Sleep(25)
        Next
        form.WindowState = FormWindowState.Normal
        form.chk_Setting_MinTask.Checked = True

        Using answers As New Answers()
            Click(form, "menu_Task_Click")
            Application.DoEvents()
            Assert.Empty(answers.Captions)
        End Using
        Assert.Equal(rows, form.dgv_CSVFile.RowCount)
        If reported Then
            Assert.Equal(FormWindowState.Minimized, form.WindowState)
            Assert.False(form.ShowInTaskbar)
        End If

        ' Form_Active must restore the normal state and the taskbar button, still without
        ' reloading the grid or changing the outline.
        Invoke(form, "Form_Active")
        Application.DoEvents()
        Assert.Equal(FormWindowState.Normal, form.WindowState)
        Assert.True(form.ShowInTaskbar)
        Assert.Equal(rows, form.dgv_CSVFile.RowCount)
        Assert.Equal(Story, Outline(form.tv_Plot_Outline.Nodes))
    End Sub

    <Fact>
    Public Sub VersionShowsTheVersionBox()
        Dim form As frm_Top = Open(NewFolder())

        Using answers As New Answers(DialogResult.OK)
            Click(form, "menu_Version_Click")
            Assert.Equal({"バージョン情報"}, answers.Captions)
        End Using
    End Sub

    <Fact>
    Public Sub IdeasAreAddedEditedAndDeleted()
        Dim form As frm_Top = Open(NewFolder())

        Click(form, "btn_Idea_Add_Click")
        form.txt_Idea_Title.Text = "新アイデア"
        form.txt_Idea_Detail.Text = "あいう"
        ' The label counts the three characters of the detail.
        Assert.Equal("3文字", form.lbl_Idea_Mojisuu.Text)
        Using New Answers(DialogResult.Yes)
            Click(form, "btn_Idea_OK_Click")
        End Using
        Assert.Equal({"アイデア1", "新アイデア"}, Ideas(form))

        form.list_Idea_Idea.Items(1).Selected = True
        ' Double-clicking the selected idea opens it for editing, with its detail filled in.
        Click(form, "list_Idea_Idea_DoubleClick")
        Assert.Equal("あいう", form.txt_Idea_Detail.Text)
        form.txt_Idea_Title.Text = "改アイデア"
        Using New Answers(DialogResult.Yes)
            Click(form, "btn_Idea_OK_Click")
        End Using
        Assert.Equal({"アイデア1", "改アイデア"}, Ideas(form))

        ' Item 0 is アイデア1, so the delete leaves only the edited idea.
        form.list_Idea_Idea.Items(0).Selected = True
        Using New Answers(DialogResult.Yes)
            Click(form, "tsmi_Idea_Delete_Click")
        End Using
        Assert.Equal({"改アイデア"}, Ideas(form))
    End Sub

    <Fact>
    Public Sub AnIdeaWithAnEmptyOrDuplicateTitleIsRefusedAndCancelDropsTheEdit()
        Dim form As frm_Top = Open(NewFolder(idea:="アイデア1,詳細1" & vbLf & "アイデア2,詳細2" & vbLf))
        Click(form, "btn_Idea_Add_Click")
        ' A title of a single space is refused like an empty one, with only an error and no
        ' confirmation first.
        form.txt_Idea_Title.Text = " "
        Using answers As New Answers(DialogResult.OK)
            Click(form, "btn_Idea_OK_Click")
            Assert.Equal({"エラー"}, answers.Captions)
        End Using
        form.txt_Idea_Title.Text = "アイデア1"
        ' A duplicate title is caught after the confirmation, so the captions are the question
        ' followed by the error.
        Using answers As New Answers(DialogResult.Yes, DialogResult.OK)
            Click(form, "btn_Idea_OK_Click")
            Assert.Equal({"アイデアの追加", "エラー"}, answers.Captions)
        End Using
        Using New Answers(DialogResult.Yes)
            ' Cancelling the edit, once confirmed, hides the edit group.
            Click(form, "btn_Idea_Cancel_Click")
        End Using
        Assert.False(form.gb_Idea_Edit.Visible)

        ' Renaming the second idea to アイデア1 clashes with the first idea. Keeping its own title
        ' アイデア2 is accepted, so an idea's current title does not count as a duplicate of itself.
        form.list_Idea_Idea.Items(1).Selected = True
        Click(form, "btn_Idea_Edit_Click")
        form.txt_Idea_Title.Text = "アイデア1"
        Using answers As New Answers(DialogResult.Yes, DialogResult.OK)
            Click(form, "btn_Idea_OK_Click")
            Assert.Equal({"アイデアの変更", "エラー"}, answers.Captions)
        End Using
        form.txt_Idea_Title.Text = "アイデア2"
        Using New Answers(DialogResult.Yes)
            Click(form, "btn_Idea_OK_Click")
        End Using
        Assert.Equal({"アイデア1", "アイデア2"}, Ideas(form))
    End Sub

    Private Shared Function Ideas(form As frm_Top) As String()
        Return form.list_Idea_Idea.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Drags one node over another and drops it there, through the tree's own events; keys 8 is Ctrl.</summary>
    Private Shared Sub Drag(form As frm_Top, source As TreeNode, target As TreeNode, Optional keys As Integer = 0)
        ' The source node is selected first, as a real drag would start from it.
        Pick(form, source.Text)
        ' An offset of (10,3) puts the point inside the target node's bounds. It is converted to
        ' screen coordinates because DragEventArgs carries screen positions.
        Dim onto As Point = form.tv_Plot_Outline.PointToScreen(target.Bounds.Location + New Size(10, 3))
        Dim e As New DragEventArgs(New DataObject(source), keys, onto.X, onto.Y, DragDropEffects.All, DragDropEffects.Move)
        ' The same event object goes to both handlers, so whatever OnDragOver sets on it is what
        ' OnDragDrop sees.
        Invoke(form.tv_Plot_Outline, "OnDragOver", e)
        Invoke(form.tv_Plot_Outline, "OnDragDrop", e)
    End Sub

End Class
