Imports Word_Helper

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

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Try
            DeleteSetting("Word Helper")
        Catch ex As ArgumentException
            ' No settings saved yet.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Window.IsDisposed Then Window.Close()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Writes the dictionary file, names it in the settings and starts the program.</summary>
    Private Sub Start(ParamArray words As String())
        File.WriteAllLines(DictionaryFile, words)
        SaveSetting("Word Helper", "General", "Dictionary file", DictionaryFile)
        ShowWindow()
    End Sub

    Private Sub ShowWindow()
        Window = Global.Word_Helper.My.MyProject.Forms.frmMain
        Window.Show()
    End Sub

    Private Function Results() As String()
        Return Window.lbResults.Items.Cast(Of String)().ToArray()
    End Function

    Private Shared ReadOnly Words As String() = {"sea", "seat", "east", "tea", "teat", "eats", "seats", "at", "teas"}

    <Fact>
    Public Sub Job01_StartShowsTitleLoadsDictionaryAndLetters()
        SaveSetting("Word Helper", "General", "Letters", "ABC")
        Start(Words)

        Assert.Equal("Word Helper v1.00", Window.Text)
        Assert.Contains(QS & DictionaryFile & QS, Results())
        Assert.Contains("Dictionary contains 9 words", Results())
        Assert.Equal("Dictionary contains 9 words", Window.sbMsg.Text)
        Assert.Equal("ABC", Window.txtLetters.Text)
        Assert.InRange(Window.Left, (Screen.PrimaryScreen.Bounds.Width - Window.Width) \ 2 - 1, (Screen.PrimaryScreen.Bounds.Width - Window.Width) \ 2 + 1)
    End Sub

    <Fact>
    Public Sub Start_WithoutTheDictionaryFile_SaysItDoesNotExist()
        SaveSetting("Word Helper", "General", "Dictionary file", Path.Combine(Folder, "none.txt"))
        ShowWindow()

        Assert.Contains("Loading dictionary file... dictionary file does not exist!", Results())
    End Sub
End Class
