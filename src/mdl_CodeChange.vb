' Guesses the Japanese or Unicode encoding of a byte array and rewrites a file as UTF-8.
' P_MojiCodeChange reads the whole file, JudgeCode runs the Judge functions over at most the first
' JUDGESIZEMAX bytes, and any result other than UTF8 is decoded with the matching .NET encoding
' and written back over the same file as UTF-8 bytes. Each Judge adds weighted points for byte
' patterns that are valid in its encoding and returns them as a percentage of two points per
' sampled byte. Some Judges return JUDGEFIX at once on a byte-order mark or an escape sequence.
' The functions share no state, and the module holds only constants.
Option Explicit On

Imports System.Text
Imports System.IO
'****************************************
' 文字コード判定・変換モジュール
'****************************************
Module mdl_CodeChange

	'文字コード判定用
	Private Const JUDGEFIX As Integer = 9999                     'マクロカスタマイズ用文字列判定閾値
	''' <summary>
	''' Only indexes 0 to JUDGESIZEMAX - 1 can start a match, but a multi-byte match that starts
	''' near the end may read a few bytes past it.
	''' </summary>
	Private Const JUDGESIZEMAX As Integer = 1000                     '判定用サンプルサイズ
	Private Const SingleByteWeight As Integer = 1                    '半角を判定した場合の加点
	''' <summary>
	''' A matched multi-byte sequence earns 2 per byte and a single-byte character earns 1. With the
	''' divisor (sample length * 2), text fully valid as multi-byte in one encoding scores 100
	''' there, and pure ASCII scores 50.
	''' </summary>
	Private Const Multi_ByteWeight As Integer = 2                    '全角を判定した場合の加点
	''' <summary>
	''' Shift state of the ISO-2022-JP scan in JudgeJIS, set by the last escape seen. The default
	''' ctrl (0) is the state before any escape, and it scores bytes as ASCII.
	''' </summary>
	Private Enum JISMODE
		ctrl = 0
		asci = 1
		roma = 2
		kana = 3
		kanO = 4
		kanN = 5
		kanH = 6
	End Enum


	''' <summary>
	''' Runs the judges in a fixed order with fixFlag True and returns at the first JUDGEFIX.
	''' JudgeSJIS, JudgeEUC and JudgeUTF7 never read fixFlag, so only a JIS escape, an FF FE pair or
	''' an EF BB BF triple can end the search early. P_MojiCodeChange calls this only with a
	''' non-empty array.
	''' </summary>
	Public Function JudgeCode(ByRef bytCode() As Byte) As String
		Dim tmpEUC, tmpSJIS, tmpJIS, tmpUNI, tmpUTF7, tmpUTF8 As Long
		Dim strCode As String = "SJIS"

		tmpJIS = JudgeJIS(bytCode, True)
		Trace.WriteLine("JIS :" & tmpJIS)
		If tmpJIS >= JUDGEFIX Then
			strCode = "JIS"
			Return strCode
		End If
		tmpUNI = JudgeUNI(bytCode, True)
		Trace.WriteLine("UNI :" & tmpUNI)
		If tmpUNI >= JUDGEFIX Then
			strCode = "UNICODE"
			Return strCode
		End If

		tmpUTF8 = JudgeUTF8(bytCode, True)
		Trace.WriteLine("UTF8:" & tmpUTF8)
		If tmpUTF8 >= JUDGEFIX Then
			strCode = "UTF8"
			Return strCode
		End If
		tmpUTF7 = JudgeUTF7(bytCode, True)
		Trace.WriteLine("UTF7:" & tmpUTF7)
		If tmpUTF7 >= JUDGEFIX Then
			strCode = "UTF7"
			Return strCode
		End If
		tmpSJIS = JudgeSJIS(bytCode, True)
		Trace.WriteLine("SJIS:" & tmpSJIS)
		If tmpSJIS >= JUDGEFIX Then
			strCode = "SJIS"
			Return strCode
		End If
		tmpEUC = JudgeEUC(bytCode, True)
		Trace.WriteLine("EUC :" & tmpEUC)
		If tmpEUC >= JUDGEFIX Then
			strCode = "EUC"
			Return strCode
		End If

		Trace.WriteLine("--------")
		' Otherwise the highest score wins, and a tie goes to the earliest branch in the order
		' SJIS, UNICODE, JIS, UTF7, UTF8, EUC. Example: 10 bytes of lowercase ASCII score 50 in
		' every judge except JudgeUNI, which gives 0 because there is no zero byte, so SJIS wins
		' the tie.
		If tmpSJIS >= tmpSJIS And tmpSJIS >= tmpUNI And tmpSJIS >= tmpJIS And tmpSJIS >= tmpUTF7 And tmpSJIS >= tmpUTF8 And tmpSJIS >= tmpEUC Then
			strCode = "SJIS"
		ElseIf tmpUNI >= tmpSJIS And tmpUNI >= tmpUNI And tmpUNI >= tmpJIS And tmpUNI >= tmpUTF7 And tmpUNI >= tmpUTF8 And tmpUNI >= tmpEUC Then
			strCode = "UNICODE"
		ElseIf tmpJIS >= tmpSJIS And tmpJIS >= tmpUNI And tmpJIS >= tmpJIS And tmpJIS >= tmpUTF7 And tmpJIS >= tmpUTF8 And tmpJIS >= tmpEUC Then
			strCode = "JIS"
		ElseIf tmpUTF7 >= tmpSJIS And tmpUTF7 >= tmpUNI And tmpUTF7 >= tmpJIS And tmpUTF7 >= tmpUTF7 And tmpUTF7 >= tmpUTF8 And tmpUTF7 >= tmpEUC Then
			strCode = "UTF7"
		ElseIf tmpUTF8 >= tmpSJIS And tmpUTF8 >= tmpUNI And tmpUTF8 >= tmpJIS And tmpUTF8 >= tmpUTF7 And tmpUTF8 >= tmpUTF8 And tmpUTF8 >= tmpEUC Then
			strCode = "UTF8"
		ElseIf tmpEUC >= tmpSJIS And tmpEUC >= tmpUNI And tmpEUC >= tmpJIS And tmpEUC >= tmpUTF7 And tmpEUC >= tmpUTF8 And tmpEUC >= tmpEUC Then
			strCode = "EUC"
		End If

		Return strCode
	End Function

	''' <summary>
	''' A lead byte in 81–9F or E0–EF followed by a trail byte in 40–7E or 80–FC earns 4, and the
	''' trail is skipped. A byte in A1–DF, a printable ASCII byte or a control byte earns 1. Other
	''' bytes, and a lead byte without a valid trail, earn nothing. Example: 82 A0 82 A2 gives 8
	''' points, so the score is 8*100/(4*2) = 100.
	''' </summary>
	Private Function JudgeSJIS(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
		Dim i As Long
		Dim intError As Long
		Dim judgeResult As Integer
		Dim JudgeSize As Long = JUDGESIZEMAX - 1

		' Clamps the sample so that a short array is scanned whole. The divisor below uses the
		' clamped size.
		If JudgeSize > UBound(bytCode) Then JudgeSize = UBound(bytCode)
		For i = 0 To JudgeSize
			If ((bytCode(i) >= &H81 And bytCode(i) <= &H9F) Or (bytCode(i) >= &HE0 And bytCode(i) <= &HEF)) Then
				If i <= UBound(bytCode) - 1 Then
					If ((bytCode(i + 1) >= &H40 And bytCode(i + 1) <= &H7E) Or (bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HFC)) Then
						intError = intError + 2 * Multi_ByteWeight
						i = i + 1
					End If
				End If
			ElseIf (bytCode(i) >= &HA1 And bytCode(i) <= &HDF) Then
				intError = intError + 1 * SingleByteWeight
			ElseIf (bytCode(i) >= &H20 And bytCode(i) <= &H7E) Then
				intError = intError + 1 * SingleByteWeight
			ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or (bytCode(i) = &H7F) Then
				intError = intError + 1 * SingleByteWeight
			End If
		Next i
		' The / operator divides as floating point, and the assignment rounds to Integer. For
		' example, 10 points over 6 bytes gives 1000/12 = 83.3, which becomes 83.
		judgeResult = (intError * 100) / ((JudgeSize + 1) * 2)
		Return judgeResult
	End Function

	''' <summary>
	''' An escape earns 6. In the start, ASCII or roman state, a control or printable byte earns 1.
	''' In the kana state, a byte in 21–5F earns 1. In a kanji state, a byte pair in 21–7E earns 4.
	''' </summary>
	Private Function JudgeJIS(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
		Dim i As Long
		Dim intError As Long
		Dim judgeResult As Integer
		Dim JudgeSize As Long = JUDGESIZEMAX - 1
		Dim JisDetail As JISMODE

		If JudgeSize > UBound(bytCode) Then JudgeSize = UBound(bytCode)
		For i = 0 To JudgeSize
			If bytCode(i) = &H1B Then
				If i <= UBound(bytCode) - 2 Then
					' With fixFlag set, the first ESC ( B, J or I, or ESC $ @, B or D in the sample
					' returns JUDGEFIX.
					If bytCode(i + 1) = &H28 And bytCode(i + 2) = &H42 Then
						JisDetail = JISMODE.asci
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
						If fixFlag = True Then Return JUDGEFIX
					End If
					If bytCode(i + 1) = &H28 And bytCode(i + 2) = &H4A Then
						JisDetail = JISMODE.roma
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
						If fixFlag = True Then Return JUDGEFIX
					End If
					If bytCode(i + 1) = &H28 And bytCode(i + 2) = &H49 Then
						JisDetail = JISMODE.kana
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
						If fixFlag = True Then Return JUDGEFIX
					End If
					If bytCode(i + 1) = &H24 And bytCode(i + 2) = &H40 Then
						JisDetail = JISMODE.kanO
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
						If fixFlag = True Then Return JUDGEFIX
					End If
					If bytCode(i + 1) = &H24 And bytCode(i + 2) = &H42 Then
						JisDetail = JISMODE.kanN
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
						If fixFlag = True Then Return JUDGEFIX
					End If
					If bytCode(i + 1) = &H24 And bytCode(i + 2) = &H44 Then
						JisDetail = JISMODE.kanH
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
						If fixFlag = True Then Return JUDGEFIX
					End If
				End If
			Else
				Select Case JisDetail
					Case JISMODE.ctrl, JISMODE.asci, JISMODE.roma
						If (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or (bytCode(i) = &H7F) Then
							intError = intError + 1 * SingleByteWeight
						End If
						If (bytCode(i) >= &H20 And bytCode(i) <= &H7E) Then
							intError = intError + 1 * SingleByteWeight
						End If
					Case JISMODE.kana
						If (bytCode(i) >= &H21 And bytCode(i) <= &H5F) Then
							intError = intError + 1 * SingleByteWeight
						End If
					Case JISMODE.kanO, JISMODE.kanN, JISMODE.kanH
						'              JISモード　全角ON		   コードが２１以上				7Eコード以下
						If i <= UBound(bytCode) - 1 Then
							' This pairs the current byte with the one before it. A kanji state
							' needs an earlier three-byte escape, so i is at least 3 here and i -
							' 1 stays in range. A match also skips the next byte.
							If bytCode(i) >= &H21 And bytCode(i) <= &H7E And (bytCode(i - 1) >= &H21 And bytCode(i - 1) <= &H7E) Then
								intError = intError + 2 * Multi_ByteWeight
								i = i + 1
							End If
						End If
				End Select
			End If
		Next i
		judgeResult = (intError * 100) / ((JudgeSize + 1) * 2)
		Return judgeResult
	End Function

	''' <summary>
	''' 8E followed by a byte in A1–DF earns 4. 8F followed by two bytes in A1–FE earns 6. Two bytes
	''' in A1–FE earn 4. Each matched sequence is skipped, and an ASCII or control byte earns 1. A
	''' lead byte whose partner is out of range earns nothing, and the partner is then scored on its
	''' own.
	''' </summary>
	Private Function JudgeEUC(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
		Dim i As Long
		Dim intError As Long
		Dim judgeResult As Integer
		Dim JudgeSize As Long = JUDGESIZEMAX - 1

		If JudgeSize > UBound(bytCode) Then JudgeSize = UBound(bytCode)
		For i = 0 To JudgeSize
			If bytCode(i) = &H8E Then
				If i <= UBound(bytCode) - 1 Then
					If bytCode(i + 1) >= &HA1 And bytCode(i + 1) <= &HDF Then
						intError = intError + 2 * Multi_ByteWeight
						i = i + 1
					End If
				End If
			ElseIf bytCode(i) = &H8F Then
				If i <= UBound(bytCode) - 2 Then
					If bytCode(i + 1) >= &HA1 And bytCode(i + 1) <= &HFE And (bytCode(i + 2) >= &HA1 And bytCode(i + 2) <= &HFE) Then
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
					End If
				End If
			ElseIf (bytCode(i) >= &HA1 And bytCode(i) <= &HFE) Then
				If i <= UBound(bytCode) - 1 Then
					If bytCode(i + 1) >= &HA1 And bytCode(i + 1) <= &HFE Then
						intError = intError + 2 * Multi_ByteWeight
						i = i + 1
					End If
				End If
			ElseIf (bytCode(i) >= &H20 And bytCode(i) <= &H7E) Then
				intError = intError + 1 * SingleByteWeight
			ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or (bytCode(i) = &H7F) Then
				intError = intError + 1 * SingleByteWeight
			End If
		Next i
		judgeResult = (intError * 100) / ((JudgeSize + 1) * 2)
		Return judgeResult
	End Function

	''' <summary>
	''' Reads the sample as little-endian pairs. Each pass moves i by two, so the byte tested is
	''' always the high byte at an odd index. A pair earns 4 when its high byte is in a scoring
	''' range, and a high byte in any Return 0 range ends the scan at once. An odd last byte earns
	''' nothing. Example: 61 00 62 00 earns 8, so the score is 8*100/(4*2) = 100.
	''' </summary>
	Private Function JudgeUNI(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
		Dim i As Long
		Dim intError As Long
		Dim judgeResult As Integer
		Dim JudgeSize As Long = JUDGESIZEMAX - 1
		Dim Zero_Flag As Boolean

		If JudgeSize > UBound(bytCode) Then JudgeSize = UBound(bytCode)
		For i = 0 To JudgeSize
			' Because i takes only even values, an FF FE pair anywhere in the sample is caught
			' only when the FF sits at an even index.
			If fixFlag = True AndAlso bytCode(i) = &HFF Then
				If i <= UBound(bytCode) - 1 Then
					If bytCode(i + 1) = &HFE Then Return JUDGEFIX
				End If
			End If
			If i <= UBound(bytCode) - 1 Then
				If bytCode(i + 1) = 0 Then
					intError = intError + 2 * Multi_ByteWeight
					Zero_Flag = True
				ElseIf bytCode(i + 1) >= &H1 And bytCode(i + 1) <= &H33 Then
					intError = intError + 2 * Multi_ByteWeight
				ElseIf bytCode(i + 1) >= &H34 And bytCode(i + 1) <= &H4D Then
					Return 0
				ElseIf bytCode(i + 1) >= &H4E And bytCode(i + 1) <= &H9F Then
					intError = intError + 2 * Multi_ByteWeight
				ElseIf bytCode(i + 1) >= &HA0 And bytCode(i + 1) <= &HAB Then
					Return 0
				ElseIf bytCode(i + 1) >= &HAC And bytCode(i + 1) <= &HD7 Then
					Return 0
				ElseIf bytCode(i + 1) >= &HD8 And bytCode(i + 1) <= &HDF Then
					intError = intError + 2 * Multi_ByteWeight
				ElseIf bytCode(i + 1) >= &HE0 And bytCode(i + 1) <= &HF7 Then
					Return 0
				ElseIf bytCode(i + 1) >= &HF8 And bytCode(i + 1) <= &HFF Then
					intError = intError + 2 * Multi_ByteWeight
				End If
				i = i + 1
			End If
		Next i
		' Plain ASCII text, such as lowercase words, passes every pair above. A sample with no zero
		' high byte holds no ASCII character in UTF-16, not even a comma or a line end, so it is
		' not taken for UTF-16.
		If Not Zero_Flag Then Return 0
		judgeResult = (intError * 100) / ((JudgeSize + 1) * 2)
		Return judgeResult
	End Function

	Private Function JudgeUTF7(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
		Dim i As Long
		Dim intError, intUni, intChrSearch, intChrReset, intChrBit As Long
		Dim judgeResult As Integer
		Dim JudgeSize As Long = JUDGESIZEMAX - 1
		Dim Uni_Flag As Boolean
		Const strBase64 As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"

		If JudgeSize > UBound(bytCode) Then JudgeSize = UBound(bytCode)
		intUni = 0
		For i = 0 To JudgeSize
			' A '+' inside an open run takes the Uni_Flag branch below and counts as a base64
			' character.
			If bytCode(i) = &H2B And Uni_Flag = False Then
				intUni = 1
				Uni_Flag = True
			ElseIf bytCode(i) = &H2D Then
				If intUni <= 0 Then
					intUni = intUni + 1
					intError = intError + intUni * SingleByteWeight
				ElseIf intUni = 1 Then
					intUni = intUni + 1
					intError = intError + intUni * Multi_ByteWeight
				ElseIf intUni >= 4 And intChrBit < 6 Then
					' Arithmetic binds tighter than And, so this masks the previous character's
					' base64 value with intChrSearch.
					If (InStr(strBase64, Chr(bytCode(i - 1))) - 1 And intChrSearch) = 0 Then
						intUni = intUni + 1
						intError = intError + intUni * Multi_ByteWeight
					End If
				End If

				intUni = 0
				Uni_Flag = False

			ElseIf Uni_Flag = True Then
				' Before intUni grows, intChrBit = (intUni*6) mod 8 gives the bits of this
				' character past whole bytes, and intChrSearch masks them. Example '+AGQ-': at Q,
				' intUni is 3, giving 18 bits with 2 left over, so the mask is 3. Q is 16, and 16
				' And 3 = 0, so the '-' adds 2*5 = 10 and the five bytes score 100.
				If InStr(strBase64, Chr(bytCode(i))) > 0 Then
					intChrReset = Int(intUni * 6 / 8)
					intChrBit = intUni * 6 - intChrReset * 8
					intChrSearch = (2 ^ intChrBit) - 1
					intUni = intUni + 1
				Else
					' A character outside the alphabet ends the run without a '-'. Neither it nor
					' the run's characters earn points.
					intUni = 0
					Uni_Flag = False
				End If
			ElseIf (bytCode(i) >= &H20 And bytCode(i) <= &H7E) Then
				intError = intError + SingleByteWeight
			ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or (bytCode(i) = &H7F) Then
				intError = intError + SingleByteWeight
			End If
		Next i
		judgeResult = (intError * 100) / ((JudgeSize + 1) * 2)
		Return judgeResult
	End Function

	''' <summary>
	''' Lead-byte masks are tested from six bytes down to two, so a byte such as FC, which also fits
	''' the shorter masks, is read as the longest form. A lead followed by enough 80–BF bytes earns
	''' 2 per byte and is skipped. Example: E3 81 82 fails the FC, F8 and F0 masks, matches E0 and
	''' earns 6. A lone continuation byte, or a lead without enough continuations, earns nothing.
	''' </summary>
	Private Function JudgeUTF8(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Integer
		Dim i As Long
		Dim intError As Long
		Dim judgeResult As Integer
		Dim JudgeSize As Long = JUDGESIZEMAX - 1

		If JudgeSize > UBound(bytCode) Then JudgeSize = UBound(bytCode)
		For i = 0 To JudgeSize
			' With fixFlag set, EF BB BF anywhere in the sample returns JUDGEFIX, not only at the
			' start.
			If fixFlag = True AndAlso bytCode(i) = &HEF Then
				If i <= UBound(bytCode) - 2 Then
					If bytCode(i + 1) = &HBB And bytCode(i + 2) = &HBF Then Return JUDGEFIX
				End If
			End If
			If (bytCode(i) And &HFC) = &HFC Then
				If i <= UBound(bytCode) - 5 Then
					If bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HBF And (bytCode(i + 2) >= &H80 And bytCode(i + 2) <= &HBF) And (bytCode(i + 3) >= &H80 And bytCode(i + 3) <= &HBF) And (bytCode(i + 4) >= &H80 And bytCode(i + 4) <= &HBF) And (bytCode(i + 5) >= &H80 And bytCode(i + 5) <= &HBF) Then
						intError = intError + 6 * Multi_ByteWeight
						i = i + 5
					End If
				End If
			ElseIf (bytCode(i) And &HF8) = &HF8 Then
				If i <= UBound(bytCode) - 4 Then
					If bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HBF And (bytCode(i + 2) >= &H80 And bytCode(i + 2) <= &HBF) And (bytCode(i + 3) >= &H80 And bytCode(i + 3) <= &HBF) And (bytCode(i + 4) >= &H80 And bytCode(i + 4) <= &HBF) Then
						intError = intError + 5 * Multi_ByteWeight
						i = i + 4
					End If
				End If
			ElseIf (bytCode(i) And &HF0) = &HF0 Then
				If i <= UBound(bytCode) - 3 Then
					If bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HBF And (bytCode(i + 2) >= &H80 And bytCode(i + 2) <= &HBF) And (bytCode(i + 3) >= &H80 And bytCode(i + 3) <= &HBF) Then
						intError = intError + 4 * Multi_ByteWeight
						i = i + 3
					End If
				End If
			ElseIf (bytCode(i) And &HE0) = &HE0 Then
				If i <= UBound(bytCode) - 2 Then
					If bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HBF And (bytCode(i + 2) >= &H80 And bytCode(i + 2) <= &HBF) Then
						intError = intError + 3 * Multi_ByteWeight
						i = i + 2
					End If
				End If
			ElseIf (bytCode(i) And &HC0) = &HC0 Then
				If i <= UBound(bytCode) - 1 Then
					If bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HBF Then
						intError = intError + 2 * Multi_ByteWeight
						i = i + 1
					End If
				End If
			ElseIf (bytCode(i) >= &H20 And bytCode(i) <= &H7E) Then
				intError = intError + 1 * SingleByteWeight
			ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or (bytCode(i) = &H7F) Then
				intError = intError + 1 * SingleByteWeight
			End If
		Next i
		judgeResult = (intError * 100) / ((JudgeSize + 1) * 2)
		Return judgeResult
	End Function

	''' <summary>
	''' Leaves the file untouched when it is empty or JudgeCode returns UTF8. Otherwise the bytes
	''' are decoded with the detected encoding, and the file is truncated and rewritten with UTF-8
	''' bytes; GetBytes adds no byte-order mark of its own. There is no error handling, so a failure
	''' in reading or decoding propagates before the file is reopened for writing, and the file
	''' stays unchanged.
	''' </summary>
	Public Sub P_MojiCodeChange(ByVal str_FileName As String)

		Dim bin_Read As BinaryReader
		Dim stm_Read As Stream = Nothing
		Dim stm_Write As Stream = Nothing
		Dim bin_Write As BinaryWriter
		Dim bytes_Buffer() As Byte = {}
		Dim str_Code As String
		Dim tmp_Mozi As String

		'ファイル読込
		bin_Read = Nothing
		bin_Write = Nothing
		stm_Read = File.Open(str_FileName, FileMode.Open, FileAccess.Read)
		bin_Read = New System.IO.BinaryReader(stm_Read)
		ReDim bytes_Buffer(stm_Read.Length - 1)
		' ReadBytes returns its own array of the file's length, replacing the ReDim above. A
		' zero-length file gives an empty array, whose UBound is -1.
		bytes_Buffer = bin_Read.ReadBytes(stm_Read.Length)
		bin_Read.Close()
		stm_Read.Close()


		'文字コード判定
		If UBound(bytes_Buffer) <> -1 Then
			str_Code = JudgeCode(bytes_Buffer)
		Else
			'データがない場合はUTF8（一番データが軽いでしょ）
			str_Code = "UTF8"
		End If
		If str_Code <> "UTF8" Then

			'文字列に変換
			Select Case str_Code
				Case "JIS"
					tmp_Mozi = System.Text.Encoding.GetEncoding("ISO-2022-JP").GetString(bytes_Buffer)
				Case "EUC"
					tmp_Mozi = System.Text.Encoding.GetEncoding("EUC-JP").GetString(bytes_Buffer)
				Case "UNICODE"
					tmp_Mozi = System.Text.Encoding.GetEncoding("UNICODE").GetString(bytes_Buffer)
				Case "UTF7"
					tmp_Mozi = System.Text.Encoding.GetEncoding("UTF-7").GetString(bytes_Buffer)
				Case "UTF8"
					tmp_Mozi = System.Text.Encoding.GetEncoding("UTF-8").GetString(bytes_Buffer)
				' SJIS, which is JudgeCode's default answer, lands here.
				Case Else
					tmp_Mozi = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(bytes_Buffer)
			End Select

			'すべてUTF-8で保存する
			str_Code = "UTF8"

			'文字列からUTF8に
			Select Case str_Code
				Case "JIS"
					bytes_Buffer = System.Text.Encoding.GetEncoding("ISO-2022-JP").GetBytes(tmp_Mozi)
				Case "EUC"
					bytes_Buffer = System.Text.Encoding.GetEncoding("EUC-JP").GetBytes(tmp_Mozi)
				Case "UNICODE"
					bytes_Buffer = System.Text.Encoding.GetEncoding("UNICODE").GetBytes(tmp_Mozi)
				Case "UTF7"
					bytes_Buffer = System.Text.Encoding.GetEncoding("UTF-7").GetBytes(tmp_Mozi)
				Case "UTF8"
					bytes_Buffer = System.Text.Encoding.GetEncoding("UTF-8").GetBytes(tmp_Mozi)
				Case Else
					bytes_Buffer = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetBytes(tmp_Mozi)
			End Select

			'書き込み
			stm_Write = File.Open(str_FileName, FileMode.Create, FileAccess.Write)
			bin_Write = New System.IO.BinaryWriter(stm_Write)
			'書込み
			bin_Write.Write(bytes_Buffer)
			'リソース開放
			If bin_Write IsNot Nothing Then bin_Write.Close()
			If stm_Write IsNot Nothing Then stm_Write.Close()

		End If

		'リソース開放
		If bin_Read IsNot Nothing Then bin_Read.Close()
		If stm_Read IsNot Nothing Then stm_Read.Close()

	End Sub
End Module
