<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_IdeaChoose
  Inherits System.Windows.Forms.Form

  'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Windows フォーム デザイナーで必要です。
  Private components As System.ComponentModel.IContainer

  'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
  'Windows フォーム デザイナーを使用して変更できます。  
  'コード エディターを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_IdeaChoose))
    Me.Label1 = New System.Windows.Forms.Label()
    Me.list_IdeaChoose_Idea = New System.Windows.Forms.ListView()
    Me.btn_IdeaChoose_Cancel = New System.Windows.Forms.Button()
    Me.btn_IdeaChoose_OK = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(28, 17)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(66, 12)
    Me.Label1.TabIndex = 3
    Me.Label1.Text = "アイデアリスト"
    '
    'list_IdeaChoose_Idea
    '
    Me.list_IdeaChoose_Idea.FullRowSelect = True
    Me.list_IdeaChoose_Idea.Location = New System.Drawing.Point(30, 45)
    Me.list_IdeaChoose_Idea.MultiSelect = False
    Me.list_IdeaChoose_Idea.Name = "list_IdeaChoose_Idea"
    Me.list_IdeaChoose_Idea.Size = New System.Drawing.Size(445, 199)
    Me.list_IdeaChoose_Idea.TabIndex = 2
    Me.list_IdeaChoose_Idea.UseCompatibleStateImageBehavior = False
    '
    'btn_IdeaChoose_Cancel
    '
    Me.btn_IdeaChoose_Cancel.Location = New System.Drawing.Point(403, 261)
    Me.btn_IdeaChoose_Cancel.Name = "btn_IdeaChoose_Cancel"
    Me.btn_IdeaChoose_Cancel.Size = New System.Drawing.Size(72, 24)
    Me.btn_IdeaChoose_Cancel.TabIndex = 5
    Me.btn_IdeaChoose_Cancel.Text = "キャンセル"
    Me.btn_IdeaChoose_Cancel.UseVisualStyleBackColor = True
    '
    'btn_IdeaChoose_OK
    '
    Me.btn_IdeaChoose_OK.Enabled = False
    Me.btn_IdeaChoose_OK.Location = New System.Drawing.Point(325, 261)
    Me.btn_IdeaChoose_OK.Name = "btn_IdeaChoose_OK"
    Me.btn_IdeaChoose_OK.Size = New System.Drawing.Size(72, 24)
    Me.btn_IdeaChoose_OK.TabIndex = 4
    Me.btn_IdeaChoose_OK.Text = "使用する"
    Me.btn_IdeaChoose_OK.UseVisualStyleBackColor = True
    '
    'frm_IdeaChoose
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(508, 303)
    Me.Controls.Add(Me.btn_IdeaChoose_Cancel)
    Me.Controls.Add(Me.btn_IdeaChoose_OK)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.list_IdeaChoose_Idea)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frm_IdeaChoose"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "アイデアの選択"
    Me.TopMost = True
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents list_IdeaChoose_Idea As System.Windows.Forms.ListView
  Friend WithEvents btn_IdeaChoose_Cancel As System.Windows.Forms.Button
  Friend WithEvents btn_IdeaChoose_OK As System.Windows.Forms.Button
End Class
