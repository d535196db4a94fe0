''' <summary>
''' A dialog for picking one idea from a two-column list. OK, or a double-click, copies the selected
''' row's title and detail into the shared variables Pstr_IdeaTitle and Pstr_IdeaDetail and stores
''' its index in Pint_ActiveRow. It then removes the row at that same index from frm_Top's idea list
''' and closes with Pbol_CancelButton set to False. Cancel closes with the flag set to True, so the
''' caller can tell the two outcomes apart.
''' </summary>
Public Class frm_IdeaChoose

  Private Sub btn_IdeaChoose_Cancel_Click(sender As Object, e As EventArgs) Handles btn_IdeaChoose_Cancel.Click

    Try
      btn_IdeaChoose_OK.Enabled = False

      Pbol_CancelButton = True
      Me.Close()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try

  End Sub

  Private Sub btn_IdeaChoose_OK_Click(sender As Object, e As EventArgs) Handles btn_IdeaChoose_OK.Click

    Dim lviRead As ListViewItem

    Try
      ' With no selection, SelectedItems(0) throws; the Catch below shows the message and the form
      ' stays open.
      lviRead = list_IdeaChoose_Idea.SelectedItems(0)
      Pint_ActiveRow = list_IdeaChoose_Idea.SelectedItems(0).Index
      Pstr_IdeaTitle = lviRead.Text
      Pstr_IdeaDetail = lviRead.SubItems(1).Text
      ' Relies on both lists sharing row order, so picking index 2 removes frm_Top's third item.
      frm_Top.list_Idea_Idea.Items.RemoveAt(Pint_ActiveRow)

      Pbol_CancelButton = False
      Me.Close()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub frm_IdeaChoose_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    Try

      ' ListViewの設定
      ' 表示列、タイトル設定
      list_IdeaChoose_Idea.View = View.Details
      list_IdeaChoose_Idea.Columns.Add("題名", 140)
      list_IdeaChoose_Idea.Columns.Add("詳細", 300)
    Catch ex As Exception
      MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub list_IdeaChoose_Idea_DoubleClick(sender As Object, e As EventArgs) Handles list_IdeaChoose_Idea.DoubleClick

    Try
      ' Reuses the OK handler, so the copy, removal and close happen the same way.
      btn_IdeaChoose_OK_Click(sender, e)
    Catch ex As Exception
      MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

  Private Sub list_IdeaChoose_Idea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles list_IdeaChoose_Idea.SelectedIndexChanged


    Try
      btn_IdeaChoose_OK.Enabled = True
    Catch ex As Exception
      MessageBox.Show(ex.Message, "プログラムエラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Try
  End Sub

End Class
