' Compares two Excel workbooks cell by cell, either one chosen sheet from each or every sheet
' whose name appears in both books. A path arrives by the file dialog or by drag-and-drop, and
' getSheetName then lists that book's sheets in the matching combo box. The compare button calls
' fcopy to copy both files to the desktop, opens the copies and scans every cell up to the larger
' used range of the two sheets. Differing cells are painted yellow and matching cells are reset to
' the default color, and a sheet with differences is renamed with a diff_ prefix. The same button
' starts a run and, through its caption and the shared cancelDiff field, cancels it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class formMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set by the compare button while its caption reads Cancel and polled by both scan loops after
	''' each DoEvents; reset to False at the start of every run.
	''' </summary>
	Private cancelDiff As Boolean

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Dim index As Short = Command1.GetIndex(eventSender)
		Dim fname As String

		Select Case (index)

			Case 0
				If fileOpenDialog(fname) = False Then Exit Sub
				Text1.Text = fname
				getSheetName(index)

			Case 1
				If fileOpenDialog(fname) = False Then Exit Sub
				Text2.Text = fname
				getSheetName(index)

			Case 3
				' The caption is the run state: it reads Cancel only while checkSheetDiff or
				' checkBookDiff is running, so the same button either starts a comparison or
				' requests a stop.
				If Command1(3).Text = "Difference !" Then
					cancelDiff = False
					' This is a case-insensitive substring test, so a path such as Book.XLSX also
					' passes.
					If InStr(StrConv(Text1.Text, VbStrConv.Lowercase), ".xls") = 0 Or InStr(StrConv(Text2.Text, VbStrConv.Lowercase), ".xls") = 0 Then
						MsgBox("Excelﾌｧｲﾙを指定してください　　　　　", MsgBoxStyle.Exclamation)
						Exit Sub
					End If

					If Text1.Text = Text2.Text Then
						MsgBox("同一Excelﾌｧｲﾙが指定されています　　　　　", MsgBoxStyle.Exclamation)
						Exit Sub
					End If

					' Option1(0) selects single-sheet mode, where the two combo selections are
					' compared against each other, so confirmation is asked only when their names
					' differ.
					If Option1(0).Checked = True _
						And Combo1(0).Text <> Combo1(1).Text Then

						If MsgBoxResult.Ok <> MsgBox("ﾁｪｯｸ対象のｼｰﾄ名が異なりますがよろしいですか　　　　　", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) _
							Then Exit Sub
					End If
					MsgBox(vbCrLf & _
					"ﾁｪｯｸ結果を  ●ﾃﾞｽｸﾄｯﾌﾟ\xlsdiff1_(ﾌｧｲﾙ名)　及び　●ﾃﾞｽｸﾄｯﾌﾟ\xlsdiff2_(ﾌｧｲﾙ名)　として保存します　　　　　" & _
					vbCrLf & vbCrLf & _
					"（●相違ｼｰﾄ名はdiff_(ｼｰﾄ名)　及び　●相違ｾﾙの背景色は黄色とします）　　　　　", MsgBoxStyle.Information)
					' Setting the caption before the scan lets a click during DoEvents reach the
					' cancel branch below.
					Command1(3).Text = "Cancel"
					If Option1(0).Checked = True Then
						checkSheetDiff()
					Else
						checkBookDiff()
					End If
					' Restored on every return from the scan, including a cancel or an empty-sheet
					' exit.
					Command1(3).Text = "Difference !"

				Else
					' Only reachable mid-scan; the running loop notices the flag at its next cell
					' and closes both copies without saving.
					cancelDiff = True

				End If
				'ﾁｪｯｸ開始処理

		End Select

	End Sub

	''' <summary>
	''' Index 0 reads the path in Text1 and fills Combo1(0); any other index uses Text2 and
	''' Combo1(1). The book is closed unsaved once its names are read.
	''' </summary>
	Public Sub getSheetName(ByRef index As Short)
		If index = 0 Then
			Xls1.OpenBook(Text1.Text, "")
		Else
			Xls1.OpenBook(Text2.Text, "")
		End If

		' Item 0 is a prompt, so sheet k of the book sits at combo index k + 1; the scans undo
		' this with SelectedIndex - 1.
		Combo1(index).Items.Clear()
		Combo1(index).Items.Add("ｼｰﾄ名を選択してください")
		Dim i As Short
		For i = 1 To Xls1.SheetCount
			Xls1.SheetNo = i - 1
			Combo1(index).Items.Add(Xls1.SheetName)
		Next 

		' Preselects the first real sheet, which is sheet number 0.
		Combo1(index).SelectedIndex = 1

		Xls1.CloseBook(False)

	End Sub

	''' <summary>
	''' Returns the two desktop copy paths through its ByRef arguments; both scans open these
	''' copies, so the files the user chose are never edited.
	''' </summary>
	Public Sub fcopy(ByRef fname1 As String, ByRef fname2 As String)
		' Results always go to the desktop with the prefix xlsdiff1_ or xlsdiff2_. A second
		' run overwrites the first.
		fname1 = GetDesktopDir() & "\xlsdiff1_" & getFileName(Text1.Text)
		fname2 = GetDesktopDir() & "\xlsdiff2_" & getFileName(Text2.Text)

		' Errors are ignored here so that a copy that does not exist yet does not stop the run.
		On Error Resume Next
		Kill(fname1)
		Kill(fname2)
		On Error GoTo 0
		FileCopy(Text1.Text, fname1)
		FileCopy(Text2.Text, fname2)

	End Sub

	''' <summary>
	''' Compares the two sheets chosen in the combo boxes, marking both copies and renaming each
	''' sheet once on its first difference.
	''' </summary>
	Public Sub checkSheetDiff()
		Dim fname1, fname2 As String
		Dim book1, book2 As UInteger
		Dim rownum, colnum As Integer
		Dim data1, data2 As Object
		Dim flag As Boolean
		Dim maxSize1, maxSize2 As Size
		Dim maxrow, maxcol As Integer
		Dim count As Integer

		Call fcopy(fname1, fname2)

		Xls1.OpenBookEx((fname1), "", book1)
		Xls1.OpenBookEx((fname2), "", book2)

		Xls1.SelectBook((book1))
		' A combo index of 1 maps to sheet number 0, because of the prompt item at index 0.
		Xls1.SheetNo = Combo1(0).SelectedIndex - 1
		Xls1.SelectBook((book2))
		Xls1.SheetNo = Combo1(1).SelectedIndex - 1

		Xls1.SelectBook((book1))
		maxSize1 = Xls1.MaxData(0)

		Xls1.SelectBook((book2))
		maxSize2 = Xls1.MaxData(0)

		' A Width of -1 means the selected sheet has no data, and the comparison stops with both
		' books closed unsaved.
		If maxSize1.Width = -1 Then
			MsgBox("Excelその1の指定ｼｰﾄにはﾃﾞｰﾀがありません　　　　　", MsgBoxStyle.Exclamation)
			Xls1.CloseBookEx(False, book1)
			Xls1.CloseBookEx(False, book2)
			Exit Sub
		ElseIf maxSize2.Width = -1 Then
			MsgBox("Excelその2の指定ｼｰﾄにはﾃﾞｰﾀがありません　　　　　", MsgBoxStyle.Exclamation)
			Xls1.CloseBookEx(False, book1)
			Xls1.CloseBookEx(False, book2)
			Exit Sub
		End If

		' The scan covers the larger extent of the two sheets; for widths 3 and 5, maxcol is 5 and
		' columns 0 through 5 are read.
		If maxSize1.Width < maxSize2.Width Then
			maxcol = maxSize2.Width
		Else
			maxcol = maxSize1.Width
		End If

		If maxSize1.Height < maxSize2.Height Then
			maxrow = maxSize2.Height
		Else
			maxrow = maxSize1.Height
		End If

		count = 1

		For colnum = 0 To maxcol
			For rownum = 0 To maxrow
				' DoEvents lets a click on the Cancel caption set cancelDiff while the scan is
				' running. It is checked before each cell, and a stop closes both books unsaved.
				System.Windows.Forms.Application.DoEvents()
				If cancelDiff Then
					Xls1.CloseBookEx(False, book1)
					Xls1.CloseBookEx(False, book2)
					Exit Sub
				End If
				' The total counts cells with inclusive bounds: maxcol 5 and maxrow 9 give 6 * 10
				' = 60.
				ToolStripStatusLabel1.Text = "Checking ... " & count & " / " & (maxcol + 1) * (maxrow + 1)
				Xls1.SelectBook((book1))
				' Every read and write must be preceded by SelectBook, because Pos acts on
				' whichever book was selected last.
				data1 = Xls1.Pos(colnum, rownum).Value

				Xls1.SelectBook((book2))
				data2 = Xls1.Pos(colnum, rownum).Value

				' Equals compares the boxed cell values, so a number and the same digits stored as
				' text count as a difference.
				If Not Equals(data1, data2) Then
					Xls1.SelectBook((book1))
					Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcYellow
					' flag limits the rename to the first differing cell; later cells see flag
					' True and leave the new name alone.
					If flag = False Then Xls1.SheetName = "diff_" & Combo1(0).Text
					Xls1.SelectBook((book2))
					Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcYellow
					If flag = False Then Xls1.SheetName = "diff_" & Combo1(1).Text
					flag = True
				Else
					Xls1.SelectBook((book1))
					' Matching cells are reset to the default color, which clears any other fill
					' the copied cell had.
					Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcDefault
					Xls1.SelectBook((book2))
					Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcDefault
				End If
				count = count + 1

			Next
		Next 

		ToolStripStatusLabel1.Text = "... Completed"

		' Each copy is saved with its compared sheet made active, so opening it shows that sheet
		' first.
		Xls1.SelectBook((book1))
		If Option1(0).Checked = True Then Xls1.ActiveSheet = Combo1(0).SelectedIndex - 1
		Xls1.CloseBookEx(True, book1)

		Xls1.SelectBook((book2))
		If Option1(0).Checked = True Then Xls1.ActiveSheet = Combo1(1).SelectedIndex - 1
		Xls1.CloseBookEx(True, book2)

		If flag = True Then
			If MsgBoxResult.Ok = MsgBox("ｼｰﾄ内容に差異が見つかりました、ﾁｪｯｸ済みのExcelﾌｧｲﾙをｵｰﾌﾟﾝしますか　　　　　", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) _
				Then
				' Both copies are opened in their default application only after they have been
				' saved and closed above.
				ShellExecute(Me.Handle.ToInt32, "open", fname2, vbNullChar, "", 1)
				ShellExecute(Me.Handle.ToInt32, "open", fname1, vbNullChar, "", 1)
			End If
		Else
			MsgBox("ｼｰﾄ内容は一致しています　　　　　", MsgBoxStyle.Information)
		End If

	End Sub

	''' <summary>
	''' Compares every sheet of the first book with the sheet of the same name in the second,
	''' scanning each pair like checkSheetDiff.
	''' </summary>
	Public Sub checkBookDiff()
		Dim fname1, fname2 As String
		Dim bname1, bname2 As Integer
		Dim i, sheetnum As Integer
		Dim sheet1, sheet2 As Short
		Dim flag As Boolean
		Dim j, rownum, colnum As Integer
		Dim data1, data2 As Object
		Dim d() As diffsheetname_type
		Dim dno() As diffsheetno_type
		Dim done As Boolean
		Dim maxSize1, maxSize2 As Size
		Dim maxrow, maxcol As Integer
		Dim count As Integer

		Call fcopy(fname1, fname2)

		Xls1.OpenBookEx((fname1), "", bname1)
		Xls1.OpenBookEx((fname2), "", bname2)

		Xls1.SelectBook((bname1))
		' Both sheet counts are read first so that d and dno can be sized to the larger count;
		' with 3 and 5 sheets both arrays run 0 to 4.
		sheet1 = Xls1.SheetCount
		Xls1.SelectBook((bname2))
		sheet2 = Xls1.SheetCount
		If sheet1 < sheet2 Then
			ReDim d(sheet2 - 1)
			ReDim dno(sheet2 - 1)
		Else
			ReDim d(sheet1 - 1)
			ReDim dno(sheet1 - 1)
		End If

		Xls1.SelectBook((bname1))
		For i = 0 To sheet1 - 1
			Xls1.SheetNo = i
			d(i).sheet1 = Xls1.SheetName
		Next 

		Xls1.SelectBook((bname2))
		For i = 0 To sheet2 - 1
			Xls1.SheetNo = i
			d(i).sheet2 = Xls1.SheetName
		Next 

		'ｼｰﾄ比較(book1を基準)

		For i = 0 To UBound(d)
			' For each sheet of book 1, the first sheet of book 2 with the same name is recorded
			' in dno at book 1's position; a sheet with no match leaves its dno entry unfilled.
			For j = 0 To UBound(d)
				If d(i).sheet1 = d(j).sheet2 Then
					dno(i).sheet1 = i
					dno(i).sheet2 = j
					dno(i).sheetName = d(i).sheet1
					Exit For
				End If
			Next 
		Next 
		'中身比較

		For sheetnum = 0 To UBound(dno)
			' Skips positions whose dno entry was never filled by the matching loop, which covers
			' sheets found in only one book.
			If dno(sheetnum).sheetName = "" Then Continue For
			Xls1.SelectBook((bname1))
			Xls1.SheetNo = dno(sheetnum).sheet1
			Xls1.SelectBook((bname2))
			Xls1.SheetNo = dno(sheetnum).sheet2
			' Any error while reading the used ranges is ignored, so the previous pair's maxSize
			' values remain in place.
			On Error Resume Next

			Xls1.SelectBook((bname1))
			maxSize1 = Xls1.MaxData(0)

			Xls1.SelectBook((bname2))
			maxSize2 = Xls1.MaxData(0)

			On Error GoTo 0
			' Unlike checkSheetDiff, an empty sheet only skips this pair and the remaining pairs
			' are still compared.
			If maxSize1.Width = -1 Then
				MsgBox("Excelその1の指定ｼｰﾄにはﾃﾞｰﾀがありません　　　　　", MsgBoxStyle.Exclamation)
				Continue For
			ElseIf maxSize2.Width = -1 Then
				MsgBox("Excelその2の指定ｼｰﾄにはﾃﾞｰﾀがありません　　　　　", MsgBoxStyle.Exclamation)
				Continue For
			End If

			If maxSize1.Width < maxSize2.Width Then
				maxcol = maxSize2.Width
			Else
				maxcol = maxSize1.Width
			End If

			If maxSize1.Height < maxSize2.Height Then
				maxrow = maxSize2.Height
			Else
				maxrow = maxSize1.Height
			End If

			' The progress count restarts for each sheet pair, so the status bar shows progress
			' within the current sheet only.
			count = 1

			For colnum = 0 To maxcol
				For rownum = 0 To maxrow
					System.Windows.Forms.Application.DoEvents()
					If cancelDiff Then
						Xls1.CloseBookEx(False, bname1)
						Xls1.CloseBookEx(False, bname2)
						Exit Sub
					End If
					ToolStripStatusLabel1.Text = "Checking ... " & count & " / " & (maxcol + 1) * (maxrow + 1)
					Xls1.SelectBook((bname1))
					data1 = Xls1.Pos(colnum, rownum).Value

					Xls1.SelectBook((bname2))
					data2 = Xls1.Pos(colnum, rownum).Value

					' The cell logic matches checkSheetDiff; both sheets are renamed to diff_ plus
					' book 1's sheet name, which is also book 2's name since the pair was matched
					' by name.
					If Not Equals(data1, data2) Then
						Xls1.SelectBook((bname1))
						Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcYellow
						If flag = False Then Xls1.SheetName = "diff_" & dno(sheetnum).sheetName
						Xls1.SelectBook((bname2))
						Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcYellow
						If flag = False Then Xls1.SheetName = "diff_" & dno(sheetnum).sheetName
						flag = True
						' done records that any pair differed, while flag only governs the rename
						' within the current pair.
						done = True
					Else
						Xls1.SelectBook((bname1))
						Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcDefault
						Xls1.SelectBook((bname2))
						Xls1.Pos(colnum, rownum).Attr.BackColor = ExcelCreator.xlColor.xcDefault
					End If
					count = count + 1

				Next
			Next 
			' Clearing flag lets the next differing sheet pair get its own diff_ rename.
			flag = False
		Next 

		ToolStripStatusLabel1.Text = "... Completed"

		Xls1.SelectBook((bname1))
		If Option1(0).Checked = True Then Xls1.ActiveSheet = Combo1(0).SelectedIndex - 1
		Xls1.CloseBookEx(True, bname1)

		Xls1.SelectBook((bname2))
		If Option1(0).Checked = True Then Xls1.ActiveSheet = Combo1(1).SelectedIndex - 1
		Xls1.CloseBookEx(True, bname2)

		' The prompt to open the copies depends on done, not flag, because flag is cleared after
		' every pair.
		If done = True Then
			If MsgBoxResult.Ok = MsgBox("ﾌﾞｯｸ中のｼｰﾄ内容に差異が見つかりました、ﾁｪｯｸ済みのExcelﾌｧｲﾙをｵｰﾌﾟﾝしますか　　　　　", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) _
				Then
				ShellExecute(Me.Handle.ToInt32, "open", fname2, vbNullChar, "", 1)
				ShellExecute(Me.Handle.ToInt32, "open", fname1, vbNullChar, "", 1)
			End If
		Else
			MsgBox("ﾌﾞｯｸ中のｼｰﾄ内容は一致しています　　　　　", MsgBoxStyle.Information)
		End If

	End Sub

	''' <summary>
	''' Pressing Escape ends the application at once through End, even while a scan is running.
	''' </summary>
	Private Sub formMain_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Escape
				End
		End Select
	End Sub

	Private Sub formMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Both combos start on their prompt item until a book is loaded.
		Combo1(0).SelectedIndex = 0
		Combo1(1).SelectedIndex = 0
	End Sub

	Private Sub Text1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Text1.DragEnter
		' Every drag over the box is accepted as a copy; whether it is a usable file is checked
		' only on drop.
		e.Effect = DragDropEffects.Copy
	End Sub

	Private Sub Text1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Text1.DragDrop
		
		Dim s() As String = CType(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop), String())
		
		' Only a drop of exactly one file is handled; anything else is silently ignored.
		If s Is Nothing OrElse s.Length <> 1 Then
			Return
		End If
		
		' Unlike the compare button's check, this requires the path to end in .xls, so a .xlsx
		' file is rejected.
		If StrConv(Microsoft.VisualBasic.Right(s(0), 4), VbStrConv.Lowercase) = ".xls" Then
			Text1.Text = s(0)
			getSheetName(0)
		Else
            MsgBox("EXCELﾌｧｲﾙではありません　　　　　", MsgBoxStyle.Exclamation)
		End If
	End Sub

	Private Sub Text2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Text2.DragEnter
		e.Effect = DragDropEffects.Copy
	End Sub

	Private Sub Text2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Text2.DragDrop
		
		Dim s() As String = CType(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop), String())
		
		If s Is Nothing OrElse s.Length <> 1 Then
			Return
		End If
		
		If StrConv(Microsoft.VisualBasic.Right(s(0), 4), VbStrConv.Lowercase) = ".xls" Then
			Text2.Text = s(0)
			getSheetName(1)
		Else
            MsgBox("EXCELﾌｧｲﾙではありません　　　　　", MsgBoxStyle.Exclamation)
			
		End If
		
	End Sub
End Class
