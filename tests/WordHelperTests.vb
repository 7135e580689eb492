''' <summary>
''' Each test starts the program as its start does, through frmMain's default instance, with a
''' dictionary file of its own named in the settings, then acts on the real window as a user does.
''' The README's command runs them with a HOME of their own, so the user's settings stay apart.
''' </summary>
Public Class WordHelperTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly DictionaryFile As String = Path.Combine(Folder, "words.txt")
    Private Window As frmMain

    ''' <summary>
    ''' Each test class instance gets its own folder, so tests never share a dictionary file. The
    ''' "Word Helper" settings are deleted here, before any test calls SaveSetting. That way each
    ''' test starts with no saved letters, edit flag, bounds or dictionary path except the ones it
    ''' sets itself.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        Try
            DeleteSetting("Word Helper")
        Catch ex As ArgumentException
            ' No settings saved yet.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window is already disposed after mnuExit in ExitSavesWhatTheNextStartPutsBack, so
        ' the check skips the close there. The recursive delete also removes the .bak file and any
        ' other.txt the test wrote.
        If Not Window.IsDisposed Then Window.Close()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Writes the dictionary file, names it in the settings and starts the program.</summary>
    Private Sub Start(ParamArray words As String())
        ' WriteAllLines ends every line with a line break, the last one included.
        ' AddWordAppendsTheLetters rewrites the file afterwards so that its last line has none.
        File.WriteAllLines(DictionaryFile, words)
        ' The path must be saved before ShowWindow, because the tests check the load messages as
        ' soon as Show returns.
        SaveSetting("Word Helper", "General", "Dictionary file", DictionaryFile)
        ShowWindow()
    End Sub

    Private Sub ShowWindow()
        ' A default instance from My.Forms is created anew once the previous one is disposed. This
        ' is why the second ShowWindow after mnuExit gets a fresh window that reads the saved
        ' settings again.
        Window = Global.Word_Helper.My.MyProject.Forms.frmMain
        ' Show raises Load before it returns, so the dictionary is already read and logged in
        ' lbResults by the time Start ends.
        Window.Show()
    End Sub

    ''' <summary>Hands a control the message that a key sends: WM_KEYDOWN or WM_CHAR.</summary>
    Private Shared Sub Send(target As Control, message As Integer, code As Integer)
        ' Reading target.Handle creates the handle if needed. wParam carries the character code
        ' for WM_CHAR or the virtual key code for WM_KEYDOWN, and lParam stays zero.
        Dim args As Object() = {System.Windows.Forms.Message.Create(target.Handle, message, New IntPtr(code), IntPtr.Zero)}
        ' WndProc is protected, so it is reached by reflection. Invoke still runs the control's
        ' own override, so the message takes the same path as a real key and raises the control's
        ' key events.
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    Private Shared Sub TypeInto(target As Control, text As String)
        ' Focus comes first so the control is the active one, as when a user types into it.
        target.Focus()
        For Each c As Char In text
            ' Each character is sent as WM_CHAR (&H102) only, with vbCr standing for Enter. No
            ' WM_KEYDOWN is sent, so a key acts only where the form handles it as a character.
            Send(target, &H102, AscW(c))
        Next
    End Sub

    Private Shared Sub PressDelete(target As Control)
        ' Delete has no character, so it is sent as WM_KEYDOWN (&H100) with the Keys value as the
        ' virtual key code.
        Send(target, &H100, Keys.Delete)
    End Sub

    ''' <summary>
    ''' Does the action and answers the modal dialogs that it opens, one answer each, as a user
    ''' does: types it in the dialog's empty text field and presses OK or Open. Once the answers
    ''' run out, a dialog is closed unanswered.
    ''' </summary>
    Private Shared Sub AnswerDialogs(action As Action, ParamArray answers As String())
        ' The answers are used in order, one per dialog. Any that are left over when the action
        ' returns are never used.
        Dim pending As New Queue(Of String)(answers)
        ' This timer ticks through the UI thread's message loop. ShowDialog runs its own loop, so
        ' ticks still fire while action() is blocked inside a modal dialog. Using stops the timer
        ' once the action returns.
        Using poll As New Timer With {.Interval = 50}
            AddHandler poll.Tick,
                Sub()
                    ' The main window is shown without a modal loop, so only a dialog opened by
                    ' the action matches. When no dialog is open, the tick does nothing and waits
                    ' for the next one.
                    Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                    If dialog Is Nothing Then Return
                    ' Closing a modal form ends its ShowDialog call with a Cancel result, as if
                    ' the user had dismissed it.
                    If pending.Count = 0 Then dialog.Close() : Return
                    Dim fields = dialog.Controls.Cast(Of Control)()
                    fields.First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso c.Text = "")).Text = pending.Dequeue()
                    ' The button is found by its caption. The next tick looks again, so a second
                    ' dialog opened after this one gets the next answer.
                    CType(fields.First(Function(c) c.Text = "OK" OrElse c.Text = "Open"), Button).PerformClick()
                End Sub
            poll.Start()
            ' The action runs on this same thread and returns only after every dialog it opened
            ' has closed.
            action()
        End Using
    End Sub

    Private Function Results() As String()
        Return Window.lbResults.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' The list has nine entries, so a load reports "Dictionary contains 9 words".
    ''' </summary>
    Private Shared ReadOnly Words As String() = {"sea", "seat", "east", "tea", "teat", "eats", "seats", "at", "teas"}

    <Fact>
    Public Sub StartShowsTitleLoadsDictionaryAndLetters()
        SaveSetting("Word Helper", "General", "Letters", "ABC")
        Start(Words)

        Assert.Equal("Word Helper v1.00", Window.Text)
        Assert.Contains(QS & DictionaryFile & QS, Results())
        Assert.Contains("Dictionary contains 9 words", Results())
        Assert.Equal("Dictionary contains 9 words", Window.sbMsg.Text)
        Assert.Equal("ABC", Window.txtLetters.Text)
        ' Left must be within one pixel of the centred position. For example, a 1920-pixel screen
        ' and a 600-pixel window give (1920 - 600) \ 2 = 660, so 659 to 661 pass.
        Assert.InRange(Window.Left, (Screen.PrimaryScreen.Bounds.Width - Window.Width) \ 2 - 1, (Screen.PrimaryScreen.Bounds.Width - Window.Width) \ 2 + 1)
    End Sub

    <Fact>
    Public Sub Start_WithoutTheDictionaryFile_SaysItDoesNotExistAndFindsNothing()
        SaveSetting("Word Helper", "General", "Dictionary file", Path.Combine(Folder, "none.txt"))
        ShowWindow()

        Assert.Contains("Loading dictionary file... dictionary file does not exist!", Results())
        TypeInto(Window.txtLetters, "seat" & vbCr)
        ' No words are found, and the earlier log lines are gone as well, so the Enter search
        ' clears the list.
        Assert.Empty(Results())
    End Sub

    <Fact>
    Public Sub LettersFindEveryWordTheyMake_ShortestFirst()
        Start(Words)
        ' The digit is dropped and the letters are shown in upper case. Results are ordered by
        ' length, then by their order in the file: sea and tea first, then seat, east, eats and
        ' teas.
        TypeInto(Window.txtLetters, "se1at" & vbCr)

        Assert.Equal("SEAT", Window.txtLetters.Text)
        ' "teat" needs a second T, "seats" a second S, and "at" is shorter than 3.
        Assert.Equal({"sea", "tea", "seat", "east", "eats", "teas"}, Results())
        Assert.StartsWith("Found 6 matching words in ", Window.sbMsg.Text)
        Assert.Equal("sea", Window.lbResults.SelectedItem)
    End Sub

    <Fact>
    Public Sub WordLengthFindsWordsOfThatLength()
        Start(Words)
        TypeInto(Window.txtLetters, "seat")
        ' A length of 3 shows three position boxes, so TxtLetters3 is the last one visible.
        TypeInto(Window.txtLength, "3" & vbCr)

        Assert.Equal({"sea", "tea"}, Results())
        Assert.True(Window.TxtLetters3.Visible)
        Assert.False(Window.TxtLetters4.Visible)
    End Sub

    <Fact>
    Public Sub PositionBoxesMatchTheirLetterInAnyCase_BlankMatchesAny()
        Start(Words)
        TypeInto(Window.txtLetters, "seat")
        ' A position box filters the list as soon as it changes, with no Enter needed. With an S
        ' at position 4, only eats and teas remain; adding a T at position 1 leaves teas.
        TypeInto(Window.TxtLetters4, "s")
        Assert.Equal({"eats", "teas"}, Results())

        TypeInto(Window.TxtLetters1, "T")
        Assert.Equal({"teas"}, Results())
    End Sub

    <Fact>
    Public Sub ThreeButtonAndKeyHideAndShowThreeLetterWords()
        Start(Words)
        TypeInto(Window.txtLetters, "seat" & vbCr)

        Window.btnNo3.PerformClick()
        Assert.Equal("Hiding 3 letter words", Window.sbMsg.Text)
        Assert.Equal({"seat", "east", "eats", "teas"}, Results())
        ' Same checks that the button's background is the very Image object held by PictureBox1.
        Assert.Same(Window.PictureBox1.Image, Window.btnNo3.BackgroundImage)

        ' The "3" key typed into the results list does the same toggle as the button, back to
        ' showing three-letter words.
        TypeInto(Window.lbResults, "3")
        Assert.Equal("Showing 3 letter words", Window.sbMsg.Text)
        Assert.Contains("sea", Results())
        Assert.Equal("3", Window.btnNo3.Text)
    End Sub

    <Fact>
    Public Sub BackslashMovesToTheLettersBox()
        Start(Words)
        TypeInto(Window.lbResults, "\")

        Assert.True(Window.txtLetters.Focused)
        Assert.Equal("Enter the provided letters", Window.sbMsg.Text)
    End Sub

    <Fact>
    Public Sub SelectDictionaryFileLoadsTheChosenFile()
        Start(Words)
        Dim other As String = Path.Combine(Folder, "other.txt")
        File.WriteAllLines(other, {"cat", "act"})

        AnswerDialogs(AddressOf Window.mnuSelectDictionary.PerformClick, other)

        Assert.Equal(other, Dictionary)
        Assert.Contains(other, Results())
        Assert.Contains("Dictionary contains 2 words", Results())
    End Sub

    <Fact>
    Public Sub CleanupKeepsTheLengthsLowerCaseSortedEachOnce()
        Dim original As String() = {"cart", "Car", "ab", "toolong", "bat", "car", "CAR"}
        Start(original)

        ' The answers 3 and 5 are the minimum and maximum lengths. "ab" and "toolong" fall outside
        ' them, and Car, car and CAR become a single "car", with the two extra copies logged as
        ' duplicates. The file as it was is kept in the .bak file.
        AnswerDialogs(AddressOf Window.mnuCleanupWordList.PerformClick, "3", "5")

        Assert.Equal({"bat", "car", "cart"}, File.ReadAllLines(DictionaryFile))
        Assert.Equal(original, File.ReadAllLines(DictionaryFile & ".bak"))
        Assert.Equal(2, Results().Count(Function(line) line = "Skipped duplicate word " & QS & "car" & QS))
        TypeInto(Window.txtLetters, "car" & vbCr)
        Assert.Equal({"car"}, Results())
    End Sub

    <Fact>
    Public Sub Cleanup_RefusedLengthsTouchNoFile()
        Start(Words)

        ' The "5" after the refused minimum is for a cleanup that wrongly goes on to ask a maximum.
        AnswerDialogs(AddressOf Window.mnuCleanupWordList.PerformClick, "2", "5")
        ' A maximum of 4 below a minimum of 5 is refused as well.
        AnswerDialogs(AddressOf Window.mnuCleanupWordList.PerformClick, "5", "4")

        Assert.Equal(Words, File.ReadAllLines(DictionaryFile))
        Assert.False(File.Exists(DictionaryFile & ".bak"))
    End Sub

    <Fact>
    Public Sub AllowDictionaryEditsToggles()
        Start(Words)

        Window.mnuAllowEdits.PerformClick()
        Assert.True(Window.mnuAllowEdits.Checked)
        Assert.True(Window.btnAddWord.Enabled)

        Window.mnuAllowEdits.PerformClick()
        Assert.False(Window.mnuAllowEdits.Checked)
        Assert.False(Window.btnAddWord.Enabled)
    End Sub

    <Fact>
    Public Sub AddWordAppendsTheLetters()
        ' "-1" is how True is saved, since CInt(True) is -1.
        SaveSetting("Word Helper", "General", "Allow dictionary edits", "-1")
        Start(Words)
        ' The file's last line has no line break, as in a list saved by hand.
        File.WriteAllText(DictionaryFile, String.Join(vbCrLf, Words))
        TypeInto(Window.txtLetters, "toast")
        Window.btnAddWord.PerformClick()

        ' "toast" comes back as a line of its own rather than being joined to "teas", so a line
        ' break is added before it when the file does not end with one.
        Assert.Equal(Words.Concat({"toast"}), File.ReadAllLines(DictionaryFile))
        Assert.Contains("Added word TOAST to the dictionary", Results())
    End Sub

    <Fact>
    Public Sub AddWord_RefusesAWordAlreadyThereInAnyCase()
        SaveSetting("Word Helper", "General", "Allow dictionary edits", "-1")
        Start("Seat")
        TypeInto(Window.txtLetters, "seat")
        Window.btnAddWord.PerformClick()

        Assert.Equal({"Seat"}, File.ReadAllLines(DictionaryFile))
        Assert.Contains("Word SEAT Is already in the dictionary", Results())
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesTheWordInAnyCase()
        SaveSetting("Word Helper", "General", "Allow dictionary edits", "-1")
        Start("sea", "seat", "SEAT", "east")
        TypeInto(Window.txtLetters, "seat" & vbCr)
        ' Setting SelectedItem selects the first item equal to "seat". The file still loses both
        ' "seat" and "SEAT", so the delete matches the word in any case.
        Window.lbResults.SelectedItem = "seat"
        PressDelete(Window.lbResults)

        Assert.Equal({"sea", "east"}, File.ReadAllLines(DictionaryFile))
        Assert.Equal({"sea", "east"}, Results())
    End Sub

    <Fact>
    Public Sub Delete_LeavesALogLineAlone()
        SaveSetting("Word Helper", "General", "Allow dictionary edits", "-1")
        Start(Words)
        ' The selected item is a log line and not a found word, so it and the file are left alone.
        Window.lbResults.SelectedItem = "Dictionary contains 9 words"
        PressDelete(Window.lbResults)

        Assert.Contains("Dictionary contains 9 words", Results())
        Assert.Equal(Words, File.ReadAllLines(DictionaryFile))
    End Sub

    <Fact>
    Public Sub AddAndDelete_DoNothingWhileEditsAreNotAllowed()
        Start(Words)
        TypeInto(Window.txtLetters, "toast")
        Window.btnAddWord.PerformClick()
        TypeInto(Window.txtLetters, "seat" & vbCr)
        Window.lbResults.SelectedItem = "seat"
        PressDelete(Window.lbResults)

        Assert.Equal(Words, File.ReadAllLines(DictionaryFile))
    End Sub

    <Fact>
    Public Sub InstructionsFileStandsBesideTheExe()
        Start(Words)
        Window.mnuInstructions.PerformClick()

        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Word Helper Instructions.txt")))
    End Sub

    <Fact>
    Public Sub ExitSavesWhatTheNextStartPutsBack()
        Start(Words)
        Dim other As String = Path.Combine(Folder, "other.txt")
        File.WriteAllLines(other, {"cat"})
        AnswerDialogs(AddressOf Window.mnuSelectDictionary.PerformClick, other)
        TypeInto(Window.txtLetters, "abc")
        Window.mnuAllowEdits.PerformClick()
        ' These bounds are saved on exit and must come back exactly on the next start.
        Window.SetBounds(40, 50, 600, 500)
        Window.mnuExit.PerformClick()
        ' mnuExit closes and disposes the form, which lets ShowWindow create a new default
        ' instance.
        Assert.True(Window.IsDisposed)

        ShowWindow()
        Assert.Equal(other, Dictionary)
        Assert.Equal("ABC", Window.txtLetters.Text)
        Assert.True(Window.mnuAllowEdits.Checked)
        Assert.Equal(New Rectangle(40, 50, 600, 500), Window.Bounds)
    End Sub

    <Fact>
    Public Sub ResultsListFollowsTheWindowSize()
        Start(Words)
        Window.Size = New Size(600, 500)

        ' The list keeps a 30-pixel margin: 600 - 30 = 570. Its height fills the window below its
        ' top, less the status bar and 45 pixels.
        Assert.Equal(570, Window.lbResults.Width)
        Assert.Equal(500 - Window.lbResults.Top - Window.sBar.Height - 45, Window.lbResults.Height)
    End Sub
End Class
