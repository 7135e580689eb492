' Finds every word in a dictionary text file that can be spelled from a set of typed letters,
' using each letter at most as often as it was typed. The dictionary is read into the shared
' WordList array. Each search entry point resets the wRslt/wRCnt result buffer, calls
' GenerateWordList one or more times (results accumulate across calls), then shows the buffer with
' PopulateWordList. The dictionary path, the letters and the edit permission are persisted through
' GetSetting/SaveSetting. When edits are allowed, words can be appended to the dictionary file or
' removed by rewriting it.
Imports System.IO

Public Class frmMain
	''' <summary>
	''' Result buffer: slot 0 is never filled, and slots 1 to wRCnt hold matched words in lowercase.
	''' </summary>
	Private wRslt() As String
	''' <summary>
	''' Count of matches, which is also the last filled slot. GenerateWordList never resets it, so
	''' consecutive calls append to the same buffer.
	''' </summary>
	Private wRCnt As Integer
	Private bAllowEdits As Boolean = False

	''' <summary>
	''' Passing a window handle suspends that window's drawing, and passing 0 resumes it.
	''' </summary>
	Public Declare Function LockWindowUpdate Lib "user32" (ByVal hWnd As Int32) As Int32

	Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		AppPath = Path.GetDirectoryName(Application.ExecutablePath)

		' Set application title
		Dim Title As String = "Word Helper v" & My.Application.Info.Version.Major
		Title = Title & "." & Format(My.Application.Info.Version.Minor, "00")
		Me.Text = Title

		' With no stored setting, the default is a dictionary file beside the executable.
		Dictionary = GetSetting(RegT, "General", "Dictionary file", AppPath & "\Full dictionary.txt")

		' Any non-zero stored number means edits are allowed. FormClosing stores True as "-1",
		' which Val reads as non-zero.
		bAllowEdits = Not (Val(GetSetting(RegT, "General", "Allow dictionary edits", "0")) = 0)
		mnuAllowEdits.Checked = bAllowEdits
		btnAddWord.Enabled = bAllowEdits

		RestoreFormPosition(Me)

		btnNo3.BackgroundImage = Nothing
		btnNo3.Text = "3"
	End Sub

	Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		SaveFormPosition(Me)

		' Save dictionary file
		SaveSetting(RegT, "General", "Dictionary file", Dictionary)

		' Save the letters
		SaveSetting(RegT, "General", "Letters", txtLetters.Text)

		' CLng(True) is -1, so the stored value is either "-1" or "0".
		SaveSetting(RegT, "General", "Allow dictionary edits", CStr(CLng(bAllowEdits)))
	End Sub

	Private Sub FrmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

		' Load word list
		If File.Exists(Dictionary) Then
			WordList = File.ReadAllLines(Dictionary)

			AddToLog("Loading dictionary ...")
			AddToLog(QS & Dictionary & QS)
			' UBound + 1 is the line count, so an empty file reports 0 words (UBound of an empty
			' array is -1).
			AddToLog("Dictionary contains " & numFormat(UBound(WordList) + 1) & " words")
			sbMsg.Text = "Dictionary contains " & numFormat(UBound(WordList) + 1) & " words"

			AddToLog("Type in the provided letters and press <enter>")
		Else
			' A one-element array keeps the UBound loops valid. Its empty entry never matches,
			' because every search length is at least 2.
			WordList = {""}
			AddToLog("Loading dictionary file... dictionary file does not exist!")
			sbMsg.Text = "Error!  Dictionary file does Not exist!"
		End If

		' Get the letters
		txtLetters.Text = GetSetting(RegT, "General", "Letters", "")
	End Sub

	Private Sub FrmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		lbResults.Left = 5
		lbResults.Width = Me.Width - 30
		' The list fills the form below its top edge, leaving room for the status bar plus a fixed
		' margin.
		lbResults.Height = Me.Height - lbResults.Top - sBar.Height - 45
	End Sub

	Private Sub frmMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KA As String = UCase(e.KeyChar)

		' The backslash key jumps to the letters box, and "3" toggles 3-letter words unless the
		' length box has focus, where it must stay typeable.
		If KA = "\" Then
			txtLetters.Focus()
			e.Handled = True
			sbMsg.Text = "Enter the provided letters"
			Exit Sub
		End If

		If KA = "3" Then
			If Not txtLength.Focused Then
				Call Toggle3LetterWords()
				e.Handled = True
			End If
			Exit Sub
		End If

	End Sub

    Public Sub AddToLog(iString As String)
        ' Drawing is locked so that adding, trimming and scrolling repaint once.
        LockWindowUpdate(Me.lbResults.Handle.ToInt32)

        Me.lbResults.Items.Add(iString)

        ' The log is capped at 2000 lines by dropping the oldest.
        If Me.lbResults.Items.Count > 2000 Then
            Me.lbResults.Items.RemoveAt(0)
        End If

        Me.lbResults.TopIndex = Me.lbResults.Items.Count - 1

        LockWindowUpdate(0)

        Me.lbResults.Refresh()
    End Sub

	Private Sub TxtLetters_GotFocus(sender As Object, e As EventArgs) Handles txtLetters.GotFocus, txtLetters.MouseClick
		txtLetters.SelectionStart = 0
		' A length of 255 selects the whole of any normal entry.
		txtLetters.SelectionLength = 255
	End Sub

	Private Sub txtLetters_TextChanged(sender As Object, e As EventArgs) Handles txtLetters.TextChanged
		txtLength.Text = ""
		' New letters invalidate the length filter and any positional letters, and the box count
		' follows the letter count.
		ShowLetterBoxes(txtLetters.Text.Length)
		ClearLetterBoxes()
	End Sub

	Private Sub txtLetters_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLetters.KeyPress
		Dim KA As String = UCase(e.KeyChar)

		' Character codes from 32 up are printable characters
		If AscW(KA) >= 32 Then
			If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", KA) = 0 Then
				e.Handled = True
			Else
				e.KeyChar = KA
			End If
		End If

		' Enter runs the full search over all lengths.
		If KA = vbCr Then
			CreateWordList()
			e.Handled = True
		End If
	End Sub

	Private Sub TxtLength_GotFocus(sender As Object, e As EventArgs) Handles txtLength.GotFocus
		txtLength.SelectionStart = 0
		txtLength.SelectionLength = 255
	End Sub

	Private Sub txtLength_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLength.KeyPress
		Dim KA As String

		KA = UCase(e.KeyChar)

		' Enter here searches a single length. Non-numeric text gives Val 0, which
		' GenerateWordList rejects, leaving an empty list.
		If KA = vbCr Then
			lbResults.Items.Clear()
			wRCnt = 0
			ReDim wRslt(0)
			Dim SecStart As Double = DateAndTime.Timer

			Call GenerateWordList(txtLetters.Text.ToUpper, Val(txtLength.Text))

			sbMsg.Text = "Found " & numFormat(wRCnt) & " matching words in " & Format(DateAndTime.Timer - SecStart, "##0.000") & " seconds"
			Call PopulateWordList(wRslt)

			' Display letter boxes
			ShowLetterBoxes(Val(txtLength.Text))

			e.Handled = True
		End If
	End Sub

	Private Sub txtLength_TextChanged(sender As Object, e As EventArgs) Handles txtLength.TextChanged
		' Displayed letter boxes need to be cleared
		ClearLetterBoxes()
	End Sub

	''' <summary>
	''' Boxes 1 to 3 are always visible, and box n appears when i is at least n; for example, i = 5
	''' shows boxes 1 to 5.
	''' </summary>
	Private Sub ShowLetterBoxes(i As Integer)
		' Display letter boxes
		TxtLetters1.Visible = True
		TxtLetters2.Visible = True
		TxtLetters3.Visible = True
		TxtLetters4.Visible = i > 3
		TxtLetters5.Visible = i > 4
		TxtLetters6.Visible = i > 5
		TxtLetters7.Visible = i > 6
		TxtLetters8.Visible = i > 7
	End Sub

	Private Sub ClearLetterBoxes()
		TxtLetters1.Text = ""
		TxtLetters2.Text = ""
		TxtLetters3.Text = ""
		TxtLetters4.Text = ""
		TxtLetters5.Text = ""
		TxtLetters6.Text = ""
		TxtLetters7.Text = ""
		TxtLetters8.Text = ""
	End Sub


	''' <summary>
	''' Builds a positional pattern from the visible boxes with a space for each empty box, so boxes
	''' "C", "" and "T" give "C T" and search only 3-letter words. ClearLetterBoxes raises this
	''' handler for each box whose text actually changes.
	''' </summary>
	Private Sub LetterBoxes_TextChanged(sender As Object, e As EventArgs) Handles _
		TxtLetters1.TextChanged, TxtLetters2.TextChanged, TxtLetters3.TextChanged, TxtLetters4.TextChanged, _
		TxtLetters5.TextChanged, TxtLetters6.TextChanged, TxtLetters7.TextChanged, TxtLetters8.TextChanged
		Dim MatchLetters As String = ""

		If TxtLetters1.Text <> "" Then MatchLetters = MatchLetters & TxtLetters1.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters2.Text <> "" Then MatchLetters = MatchLetters & TxtLetters2.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters3.Text <> "" Then MatchLetters = MatchLetters & TxtLetters3.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters4.Visible Then If TxtLetters4.Text <> "" Then MatchLetters = MatchLetters & TxtLetters4.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters5.Visible Then If TxtLetters5.Text <> "" Then MatchLetters = MatchLetters & TxtLetters5.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters6.Visible Then If TxtLetters6.Text <> "" Then MatchLetters = MatchLetters & TxtLetters6.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters7.Visible Then If TxtLetters7.Text <> "" Then MatchLetters = MatchLetters & TxtLetters7.Text Else MatchLetters = MatchLetters & " "
		If TxtLetters8.Visible Then If TxtLetters8.Text <> "" Then MatchLetters = MatchLetters & TxtLetters8.Text Else MatchLetters = MatchLetters & " "

		lbResults.Items.Clear()
		wRCnt = 0
		ReDim wRslt(0)
		Dim SecStart As Double = DateAndTime.Timer

		Call GenerateWordList(txtLetters.Text.ToUpper, MatchLetters.Length, MatchLetters)

		sbMsg.Text = "Found " & numFormat(wRCnt) & " matching words in " & Format(DateAndTime.Timer - SecStart, "##0.000") & " seconds"
		Call PopulateWordList(wRslt)
	End Sub


	''' <summary>
	''' Anagram test: each letter of a candidate is removed from a copy of the available letters, so
	''' repeated letters need repeats. For letters "TAES" and the word "SEAT", the copy shrinks to
	''' "TAE", "TA", "T" and "", and the word matches. For "TEET", the second E is not found and the
	''' word is rejected.
	''' </summary>
	Private Sub GenerateWordList(strLetters As String, iLength As Integer)
		Dim i As Integer
		Dim ii As Integer
		Dim x As Integer
		Dim wL As String
		Dim LL As String

		' Sanity check
		If strLetters = "" Then Exit Sub

		' Can not find a word of length 1
		If iLength < 2 Or iLength > 12 Then Exit Sub

		For i = 0 To UBound(WordList)
			' Only words of exactly the requested length are tested.
			If WordList(i).Length <> iLength Then Continue For

			wL = WordList(i).ToUpper
			LL = strLetters
			For ii = 1 To Len(wL)
				x = InStr(1, LL, Mid(wL, ii, 1))
				If x = 0 Then Exit For

				LL = Strings.Left(LL, x - 1) & Mid(LL, x + 1)
			Next

			' The inner loop ends with ii = Len + 1 only when every letter was found.
			If ii > Len(wL) Then
				wRCnt += 1

                If wRCnt > UBound(wRslt) Then
                    ' The buffer grows in blocks so that it is not resized on every match.
                    ReDim Preserve wRslt(wRCnt + 20)
                End If

                wRslt(wRCnt) = wL.ToLower
            End If
		Next

		' Trimming to wRCnt lets PopulateWordList rely on UBound as the last filled slot. Later
		' calls then grow the array again from there.
		ReDim Preserve wRslt(wRCnt)
	End Sub


	''' <summary>
	''' Does the same anagram test, then requires each non-space character of iMatchingLetters to
	''' equal the word's letter at that position, ignoring case.
	''' </summary>
	Private Sub GenerateWordList(strLetters As String, iLength As Integer, iMatchingLetters As String)
		Dim i As Integer
		Dim ii As Integer
		Dim iii As Integer
		Dim x As Integer
		Dim wL As String
		Dim dL As String
		Dim mL As String
		Dim LL As String

		' Sanity check
		If strLetters = "" Then Exit Sub

		' Can not find a word of length 1
		If iLength < 2 Or iLength > 12 Then Exit Sub

		For i = 0 To UBound(WordList)
			If WordList(i).Length <> iLength Then Continue For

			wL = WordList(i).ToUpper
			LL = strLetters
			For ii = 1 To Len(wL)
				x = InStr(1, LL, Mid(wL, ii, 1))
				If x = 0 Then Exit For

				LL = Strings.Left(LL, x - 1) & Mid(LL, x + 1)
			Next

			If ii > Len(wL) Then
				For iii = 1 To Len(wL)
					dL = Mid(wL, iii, 1)
					mL = Mid(iMatchingLetters, iii, 1)
					' A space in the pattern is a wildcard for that position.
					If mL = " " Then Continue For
					If dL.ToLower <> mL.ToLower Then Exit For
				Next

				' iii passes Len only when no fixed position conflicted.
				If iii > Len(wL) Then
					wRCnt += 1
					If wRCnt > UBound(wRslt) Then
						ReDim Preserve wRslt(wRCnt + 20)
					End If
					wRslt(wRCnt) = wL.ToLower
				End If

			End If

		Next

		ReDim Preserve wRslt(wRCnt)
	End Sub


	''' <summary>
	''' Adds the current letters text as a new dictionary word. The duplicate check ignores case.
	''' </summary>
	Private Sub btnAddWord_Click(sender As Object, e As EventArgs) Handles btnAddWord.Click
		Dim nWord As String = txtLetters.Text.ToLower

		If nWord.Trim = "" Then Exit Sub

		If Not File.Exists(Dictionary) Then Exit Sub

		Dim i As Integer

		' Check if word already in the dictionary
		For i = LBound(WordList) To UBound(WordList)
			If WordList(i).ToLower = nWord Then Exit For
		Next

		' The For loop left i past UBound only if no existing word matched.
		If i <= UBound(WordList) Then
			lbResults.Items.Clear()
			AddToLog("Word " & nWord.ToUpper & " Is already in the dictionary")
			sbMsg.Text = "Word " & QS & nWord.ToLower & QS & " Is already in the dictionary"
			Exit Sub
		End If

		' A last line without its line break would otherwise run into the new word.
		If FileLen(Dictionary) > 0 And Not File.ReadAllText(Dictionary).EndsWith(vbLf) Then File.AppendAllText(Dictionary, vbCrLf)
		File.AppendAllText(Dictionary, nWord.Trim & vbCrLf)

		' The file is reloaded so that WordList includes the new word.
		WordList = File.ReadAllLines(Dictionary)

		lbResults.Items.Clear()
		AddToLog("Added word " & nWord.ToUpper & " to the dictionary")
		sbMsg.Text = "Added word " & QS & nWord.ToLower & QS & " to the dictionary"

		AddToLog("Loading dictionary file... dictionary contains " & numFormat(UBound(WordList) + 1) & " words")
	End Sub

	''' <summary>
	''' The Delete key removes the selected result word from the dictionary file. Any runtime error
	''' jumps to ErrorHandler, which closes open files and logs the error.
	''' </summary>
	Private Sub lbResults_KeyDown(sender As Object, e As KeyEventArgs) Handles lbResults.KeyDown
        On Error GoTo ErrorHandler

        If e.KeyCode <> Keys.Delete Then Exit Sub
		' Reject if editing is not allowed
		If Not bAllowEdits Then Exit Sub

		Dim wDel As String
		Dim itop As Integer
		Dim iSelected As Integer

		wDel = lbResults.SelectedItem()
		itop = lbResults.TopIndex
		iSelected = lbResults.SelectedIndex

		Dim i As Integer

		Dim fN As Integer
		Dim fileTemp As String

		' FreeFile returns a file number not currently in use, which the legacy FileOpen/PrintLine
		' calls need.
		fN = FreeFile()

		wDel = wDel.ToLower
		' Log messages contain spaces, so only single-word entries can be deleted.
		If InStr(wDel, " ") Then Exit Sub
		fileTemp = Path.GetTempFileName()

		lbResults.Items.Clear()

		AddToLog("Deleting word " & QS & wDel & QS & " from the dictionary ...")

		FileOpen(fN, fileTemp, OpenMode.Output)

		For i = LBound(WordList) To UBound(WordList)
			' Every case-insensitive copy of the word is dropped, along with blank lines.
			If WordList(i) <> "" And WordList(i).ToLower <> wDel Then
				PrintLine(fN, WordList(i))
			End If
		Next

		FileClose(fN)


        If File.Exists(Dictionary) Then
            File.Delete(Dictionary)
        End If

        ' The rewritten temp file replaces the dictionary, and the temp file is then deleted.
        File.Copy(fileTemp, Dictionary)
        File.Delete(fileTemp)

        sbMsg.Text = "Deleted word " & QS & wDel.ToLower & QS & " from the dictionary"

        ' Reloads from disk and reruns the search before the old scroll position and selection are
        ' restored. The list is now shorter, so the selection is kept within it.
        WordList = File.ReadAllLines(Dictionary)
        CreateWordList()
        Me.lbResults.TopIndex = itop
        Me.lbResults.SelectedIndex = Math.Min(iSelected, Me.lbResults.Items.Count - 1)

        Exit Sub

ErrorHandler:
        ' FileClose with no arguments closes every file opened with FileOpen.
        FileClose()
        AddToLog("Error! " & Err.Number & " - " & Err.Description)

        Exit Sub
    End Sub

	''' <summary>
	''' Searches each length from 3, or 4 when 3-letter words are hidden, up to the letter count.
	''' All results go into one buffer, grouped by ascending length; for example, "TAES" lists
	''' 3-letter words before 4-letter words. The first result is then selected.
	''' </summary>
	Private Sub CreateWordList()
		lbResults.Items.Clear()
		wRCnt = 0
		ReDim wRslt(0)
		Dim SecStart As Double = DateAndTime.Timer

		If bNo3LetterWords Then
			For i As Integer = 4 To txtLetters.TextLength
				Call GenerateWordList(txtLetters.Text.ToUpper, i)
			Next
		Else
			For i As Integer = 3 To txtLetters.TextLength
				Call GenerateWordList(txtLetters.Text.ToUpper, i)
			Next
		End If

		sbMsg.Text = "Found " & numFormat(wRCnt) & " matching words in " & Format(DateAndTime.Timer - SecStart, "##0.000") & " seconds"
		Call PopulateWordList(wRslt)

		lbResults.Focus()

		If lbResults.Items.Count > 0 Then
			lbResults.TopIndex = 0
			lbResults.SelectedItems.Add(lbResults.Items.Item(0))
		End If
	End Sub

	Private Sub btnNo3_Click(sender As Object, e As EventArgs) Handles btnNo3.Click
		Call Toggle3LetterWords()
	End Sub

	Private Sub mnuCleanupWordList_Click(sender As Object, e As EventArgs) Handles mnuCleanupWordList.Click
		CleanupDictionary()
	End Sub

	Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Flips the flag and reruns the search so the list reflects the new setting.
	''' </summary>
	Private Sub Toggle3LetterWords()
		If bNo3LetterWords Then
			bNo3LetterWords = False
		Else
			bNo3LetterWords = True
		End If

		' Runs the search first, so its "Found ..." status does not replace the one set below.
		Call CreateWordList()

		If bNo3LetterWords Then
			btnNo3.BackgroundImage = PictureBox1.Image
			btnNo3.Text = ""
			sbMsg.Text = "Hiding 3 letter words"
		Else
			btnNo3.BackgroundImage = Nothing
			btnNo3.Text = "3"
			sbMsg.Text = "Showing 3 letter words"
		End If
	End Sub

	Private Sub mnuSelectDictionary_Click(sender As Object, e As EventArgs) Handles mnuSelectDictionary.Click

		Dim fileDictionaryDlg As New OpenFileDialog

		fileDictionaryDlg.Filter = "Dictionary files (*.txt)|*.txt"
		fileDictionaryDlg.Multiselect = False
		fileDictionaryDlg.Title = "Select dictionary file"
		' Cancelling leaves the current dictionary in place. The chosen path is saved when the
		' form closes.
		If fileDictionaryDlg.ShowDialog() <> DialogResult.OK Then Exit Sub

		Dictionary = fileDictionaryDlg.FileName

		' Unlike at startup, the file is read without an existence check.
		WordList = File.ReadAllLines(Dictionary)

		lbResults.Items.Clear()
		AddToLog("Loading dictionary file...")
		AddToLog(Dictionary)
		AddToLog("Dictionary contains " & numFormat(UBound(WordList) + 1) & " words")
		sbMsg.Text = "Dictionary contains " & numFormat(UBound(WordList) + 1) & " words"

		AddToLog("Type in the provided letters and press <enter>")

	End Sub

	''' <summary>
	''' Starts at index 1 because slot 0 is never filled, so a buffer holding only slot 0 shows
	''' nothing.
	''' </summary>
	Private Sub PopulateWordList(iList() As String)
		lbResults.Items.Clear()
		For i As Integer = 1 To UBound(iList)
			lbResults.Items.Add(iList(i))
		Next
	End Sub

	Private Sub mnuInstructions_Click(sender As Object, e As EventArgs) Handles mnuInstructions.Click
		Call ShellFile(AppPath & "\Word Helper Instructions.txt")
	End Sub

	''' <summary>
	''' The flag governs the Add button and Delete-key removal, and it is persisted when the form
	''' closes.
	''' </summary>
	Private Sub mnuAllowEdits_Click(sender As Object, e As EventArgs) Handles mnuAllowEdits.Click
		If bAllowEdits Then
			bAllowEdits = False
		Else
			bAllowEdits = True
		End If
		mnuAllowEdits.Checked = bAllowEdits
		btnAddWord.Enabled = bAllowEdits
	End Sub

End Class
