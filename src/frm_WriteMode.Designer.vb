<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_WriteMode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_WriteMode))
        Me.txt_WriteMode = New System.Windows.Forms.TextBox()
        Me.btn_Back = New System.Windows.Forms.Button()
        Me.btn_Next = New System.Windows.Forms.Button()
        Me.btn_PlotMode = New System.Windows.Forms.Button()
        Me.list_Outline = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'txt_WriteMode
        '
        Me.txt_WriteMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_WriteMode.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_WriteMode.Location = New System.Drawing.Point(242, 1)
        Me.txt_WriteMode.Multiline = True
        Me.txt_WriteMode.Name = "txt_WriteMode"
        Me.txt_WriteMode.ReadOnly = True
        Me.txt_WriteMode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_WriteMode.Size = New System.Drawing.Size(374, 281)
        Me.txt_WriteMode.TabIndex = 4
        '
        'btn_Back
        '
        Me.btn_Back.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Back.Location = New System.Drawing.Point(1, 286)
        Me.btn_Back.Name = "btn_Back"
        Me.btn_Back.Size = New System.Drawing.Size(92, 30)
        Me.btn_Back.TabIndex = 1
        Me.btn_Back.Text = "＜"
        Me.btn_Back.UseVisualStyleBackColor = True
        '
        'btn_Next
        '
        Me.btn_Next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Next.Location = New System.Drawing.Point(525, 286)
        Me.btn_Next.Name = "btn_Next"
        Me.btn_Next.Size = New System.Drawing.Size(92, 30)
        Me.btn_Next.TabIndex = 2
        Me.btn_Next.Text = "＞"
        Me.btn_Next.UseVisualStyleBackColor = True
        '
        'btn_PlotMode
        '
        Me.btn_PlotMode.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_PlotMode.Location = New System.Drawing.Point(242, 286)
        Me.btn_PlotMode.Name = "btn_PlotMode"
        Me.btn_PlotMode.Size = New System.Drawing.Size(131, 30)
        Me.btn_PlotMode.TabIndex = 3
        Me.btn_PlotMode.Text = "プロットモードへ"
        Me.btn_PlotMode.UseVisualStyleBackColor = True
        '
        'list_Outline
        '
        Me.list_Outline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.list_Outline.FormattingEnabled = True
        Me.list_Outline.ItemHeight = 12
        Me.list_Outline.Location = New System.Drawing.Point(1, 1)
        Me.list_Outline.Name = "list_Outline"
        Me.list_Outline.Size = New System.Drawing.Size(239, 280)
        Me.list_Outline.TabIndex = 0
        '
        'frm_WriteMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 320)
        Me.Controls.Add(Me.list_Outline)
        Me.Controls.Add(Me.btn_PlotMode)
        Me.Controls.Add(Me.btn_Next)
        Me.Controls.Add(Me.btn_Back)
        Me.Controls.Add(Me.txt_WriteMode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_WriteMode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "執筆モード"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_WriteMode As System.Windows.Forms.TextBox
    Friend WithEvents btn_Back As System.Windows.Forms.Button
    Friend WithEvents btn_Next As System.Windows.Forms.Button
    Friend WithEvents btn_PlotMode As System.Windows.Forms.Button
    Friend WithEvents list_Outline As System.Windows.Forms.ListBox
End Class
