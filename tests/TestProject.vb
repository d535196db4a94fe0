Imports System.Reflection
Imports ぷろっとプロット.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens a project folder in the program's own main form, as the program starts, and reaches the
''' form's private handlers.
''' </summary>
Friend Module TestProject

    ''' <summary>A small outline: 出会い sets up 鍵の秘密 and 別れ resolves it.</summary>
    Friend Const PlotCsv As String =
        "テスト物語,,,,テスト物語,,0,0,," & vbLf &
        ",0,,,第一章,始まりの章,0,0,," & vbLf &
        ",0,0,,出会い,主人公が鍵を拾う\|雨の日,-1,0,鍵の秘密," & vbLf &
        ",1,,,第二章,終わりの章,0,0,," & vbLf &
        ",1,0,,別れ,鍵で扉を開ける,0,-1,,出会い" & vbLf

    Friend Const Story As String = "テスト物語(第一章(出会い),第二章(別れ))"

    ''' <summary>A new folder holding Plot.csv and Idea.csv, written as UTF-8 without a byte-order mark.</summary>
    Friend Function NewFolder(Optional plot As String = PlotCsv, Optional idea As String = "アイデア1,詳細1" & vbLf) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "Plot.csv"), plot)
        IO.File.WriteAllText(IO.Path.Combine(folder, "Idea.csv"), idea)
        Return folder
    End Function

    ''' <summary>Shows a new main form with the settings pointing at the folder, so its Load opens it.</summary>
    Friend Function Open(folder As String) As frm_Top
        MyProject.Forms.frm_Top = Nothing
        MyProject.Forms.frm_WriteMode = Nothing
        MyProject.Forms.frm_Fukusen = Nothing
        MyProject.Forms.frm_IdeaChoose = Nothing
        With MySettingsProperty.Settings
            .str_Dirctorypass = folder
            .bol_Setting_Delete = True
            .bol_Setting_Count = True
            .bol_Setting_MinTask = True
            .bol_Setting_Front = False
            .int_ListResume = 0
        End With
        Dim form As frm_Top = MyProject.Forms.frm_Top
        Using answers As New Answers()
            form.Show()
            Application.DoEvents()
            Assert.Empty(answers.Captions)
        End Using
        Return form
    End Function

    ''' <summary>Calls a handler or method of the form by name, as its event or caller would.</summary>
    Friend Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>Calls a Click-style handler with the form as sender.</summary>
    Friend Sub Click(form As Form, handler As String)
        Invoke(form, handler, form, EventArgs.Empty)
    End Sub

    ''' <summary>The tree as text, each node followed by its children in brackets.</summary>
    Friend Function Outline(nodes As TreeNodeCollection) As String
        Return String.Join(",", nodes.Cast(Of TreeNode).Select(
            Function(n) n.Text & If(n.Nodes.Count > 0, "(" & Outline(n.Nodes) & ")", "")))
    End Function

    ''' <summary>The grid row whose title is the given one.</summary>
    Friend Function Row(form As frm_Top, title As String) As DataGridViewRow
        Return form.dgv_CSVFile.Rows.Cast(Of DataGridViewRow).SingleOrDefault(Function(r) CStr(r.Cells(4).Value) = title)
    End Function

    ''' <summary>Opens the プロット tab and selects the scene, as a user's click does.</summary>
    Friend Sub Pick(form As frm_Top, title As String)
        form.tab_Main.SelectedTab = form.tab_Plot
        Application.DoEvents()
        form.ActiveControl = form.tv_Plot_Outline
        form.tv_Plot_Outline.SelectedNode = Node(form, title)
    End Sub

    ''' <summary>The tree node whose text is the given one, at any depth.</summary>
    Friend Function Node(form As frm_Top, title As String) As TreeNode
        Return AllNodes(form.tv_Plot_Outline.Nodes).First(Function(n) n.Text = title)
    End Function

    Private Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

End Module

''' <summary>
''' Answers the modal dialogs that the code opens while it is alive, in order, and keeps their
''' captions. A reply is a DialogResult, a String (typed into an input box, then OK), or a
''' Sub(dialog) that works the dialog itself; a dialog past the replies gets Cancel.
''' </summary>
Friend Class Answers
    Implements IDisposable

    Friend ReadOnly Captions As New List(Of String)
    Private ReadOnly replies As Queue(Of Object)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50}

    Friend Sub New(ParamArray replies As Object())
        Me.replies = New Queue(Of Object)(replies)
        Clock.Start()
    End Sub

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso Not answered.Contains(f)).ToList()
            answered.Add(dialog)
            Captions.Add(dialog.Text)
            Dim reply As Object = If(replies.Count > 0, replies.Dequeue(), DialogResult.Cancel)
            If TypeOf reply Is [Delegate] Then
                DirectCast(reply, [Delegate]).DynamicInvoke(dialog)
            ElseIf TypeOf reply Is String Then
                dialog.Controls.OfType(Of TextBox).First().Text = CStr(reply)
                dialog.DialogResult = DialogResult.OK
            Else
                dialog.DialogResult = CType(reply, DialogResult)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
    End Sub

End Class
