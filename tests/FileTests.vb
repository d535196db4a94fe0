Imports System.Text
Imports ぷろっとプロット.My

''' <summary>Encodings, the idea file and cls_Sort.</summary>
Public Class FileTests

    ''' <summary>
    ''' The us-ascii case brings its own ASCII-only text, since that encoding cannot carry any other
    ''' character and the round trip would not match.
    ''' </summary>
    <Theory>
    <InlineData("shift_jis")>
    <InlineData("euc-jp")>
    <InlineData("iso-2022-jp")>
    <InlineData("utf-16")>
    <InlineData("utf-7")>
    <InlineData("us-ascii", "a quiet start,the rain" & vbLf & "the end" & vbLf)>
    Public Sub PlotInAnotherEncodingIsRewrittenAsUtf8(name As String, Optional text As String = PlotCsv)
        Dim file As String = IO.Path.Combine(NewFolder(), "Plot.csv")
        Dim source As Encoding = Encoding.GetEncoding(name)
        ' The preamble goes in front of the text, so encodings that have a byte order mark start
        ' with it.
        IO.File.WriteAllBytes(file, source.GetPreamble().Concat(source.GetBytes(text)).ToArray())

        P_MojiCodeChange(file)

        ' A UTF8Encoding built with throwOnInvalidBytes set to True throws on any byte sequence
        ' that is not valid UTF-8, so leftover bytes in the old encoding fail the test instead of
        ' turning into replacement characters.
        Assert.Equal(text, IO.File.ReadAllText(file, New UTF8Encoding(False, True)))
    End Sub

    <Fact>
    Public Sub Utf8WithByteOrderMarkIsJudgedUtf8AndLeftAsItIs()
        Dim file As String = IO.Path.Combine(NewFolder(), "Plot.csv")
        Dim bytes As Byte() = Encoding.UTF8.GetPreamble().Concat(Encoding.UTF8.GetBytes(PlotCsv)).ToArray()
        IO.File.WriteAllBytes(file, bytes)

        Assert.Equal("UTF8", JudgeCode(bytes))
        P_MojiCodeChange(file)
        ' The whole byte array, byte order mark included, must come back unchanged.
        Assert.Equal(bytes, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub IdeasSavedWithCommaAndLineBreakReadBack()
        Dim folder As String = NewFolder(idea:="")
        Dim form As frm_Top = Open(folder)
        ' A comma inside the title and a line break inside the detail must both survive the save
        ' and the read.
        form.list_Idea_Idea.Items.Add(New ListViewItem({"鍵, 扉", "一行目" & Environment.NewLine & "二行目"}))
        ' The second idea has an empty detail, which must still read back as an item with an empty
        ' subitem.
        form.list_Idea_Idea.Items.Add(New ListViewItem({"雨", ""}))

        Invoke(form, "IdeaFileSave", IO.Path.Combine(folder, "Idea.csv"))
        form.list_Idea_Idea.Items.Clear()
        Invoke(form, "IdeaListRead")

        ' Each item is read back as title, "|" and detail, in the order the items were saved.
        Assert.Equal({"鍵, 扉|一行目" & Environment.NewLine & "二行目", "雨|"},
                     form.list_Idea_Idea.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub SortOrdersByChapterSectionItemAndDescendingFlips()
        Dim grid As New DataGridView()
        For i As Integer = 0 To 3
            grid.Columns.Add("c" & i, "c" & i)
        Next
        ' Cells 1, 2 and 3 hold chapter, section and item, and an empty cell stands for a missing
        ' level.
        grid.Rows.Add("", "1", "0", "")
        grid.Rows.Add("", "0", "1", "0")
        grid.Rows.Add("", "0", "1", "")
        grid.Rows.Add("", "0", "", "")
        Dim order = Function(sortOrder As SortOrder)
                        grid.Sort(New cls_Sort(sortOrder))
                        ' The grid's trailing new row is skipped, so only the four added rows are
                        ' compared.
                        Return String.Join(";", grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(
                            Function(r) r.Cells(1).Value & "," & r.Cells(2).Value & "," & r.Cells(3).Value))
                    End Function

        ' Ascending trace: chapter 0 comes before 1. Within chapter 0, the empty section comes
        ' before "1". Within 0,1, the empty item comes before "0".
        Assert.Equal("0,,;0,1,;0,1,0;1,0,", order(SortOrder.Ascending))
        ' Descending gives exactly the reverse of the ascending order.
        Assert.Equal("1,0,;0,1,0;0,1,;0,,", order(SortOrder.Descending))
    End Sub

End Class
