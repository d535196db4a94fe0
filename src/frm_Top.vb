' Designer-generated partial form class that declares the form's grid columns, labels and
' directory searcher as WithEvents fields, so handlers can attach to them with Handles clauses.
' The constructor runs InitializeComponent, and Dispose releases the components container before
' the base form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Top
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbl_Plot_FukusenTateru2 As System.Windows.Forms.Label
    ''' <summary>
    ''' These column fields belong to dgv_CSVFile. Keep their order in step with Pstrc_Plotrows, the
    ''' indices that code reads and writes cells by.
    ''' </summary>
    Friend WithEvents dgv_ProjectName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Syou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Setsu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Kou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Title As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Detail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Fukusen_Tateru As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Fukusen_Kaisyu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Fukusen_Memo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_Fukusen_Kaisyu_Title As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_SyouSetsuKouSort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DirectorySearcher1 As System.DirectoryServices.DirectorySearcher
    Friend WithEvents lbl_Idea_Mojisuu As System.Windows.Forms.Label
    Friend WithEvents lbl_Plot_Mojisuu As System.Windows.Forms.Label

    ''' <summary>
    ''' Code added to this constructor belongs after InitializeComponent, so that the fields it
    ''' assigns are set before use.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The disposing flag is False during finalization, when managed objects must not be
            ' touched. The components field may be Nothing, so the check also guards against
            ' disposing a missing container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
