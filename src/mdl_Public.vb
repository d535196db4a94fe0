''' <summary>
''' Public module fields hold program-wide state that any code can read or overwrite, such as idea
''' text, the active row, a folder path and two flags. Two structures group constants: the names of
''' the two CSV files and the zero-based column positions of a plot row. Each structure keeps a
''' private dummy field because a Visual Basic structure needs an instance member.
''' </summary>
Module mdl_Public

	Public Pstr_IdeaTitle As String

	Public Pstr_IdeaDetail As String

	Public Pint_ActiveRow As Integer

	Public Pstr_DirectoryFolder As String

	Public Pbol_SanshoFlg As Boolean

	Public Pbol_CancelButton As Boolean


	Public Structure Pstrc_FileNames

		Public Const str_PlotFile As String = "Plot.csv"
		Public Const str_IdeaFile As String = "Idea.csv"
		Private int_Dummy As Integer
	End Structure

	Public Structure Pstrc_Plotrows		'プロットの項目インデックス

		Public Const int_ProjectName As Integer = 0
		Public Const int_Shou As Integer = 1
		Public Const int_Setsu As Integer = 2
		Public Const int_Kou As Integer = 3
		Public Const int_Title As Integer = 4
		Public Const int_Detail As Integer = 5
		Public Const int_Fukusen_Tateru As Integer = 6
		Public Const int_Fukusen_Kaishu As Integer = 7
		Public Const int_Fukusen_Memo As Integer = 8
		Public Const int_Fukusen_KaishuTitle As Integer = 9
		Public Const int_ShouSetsuKouSort As Integer = 10
		Private int_Dummy As Integer
	End Structure

End Module
