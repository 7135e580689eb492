' Keeps a word dictionary loaded in WordList from the file named by Dictionary, and provides small
' file and formatting helpers. CleanupDictionary backs up that file and then rewrites it twice.
' The first pass keeps only words inside a length range the user enters. The second lowercases the
' words, groups them by two-letter prefix, sorts each group with SortStringArray and
' CompareStrings, and drops repeated words. WordList is reloaded from disk after each write, and
' progress goes to frmMain's log.
Imports System.IO
Imports System.Net.Mail
Module modMain

    Public AppT As String = "Word Helper"
    Public RegT As String = "Word Helper"
    Public AppPath As String
    Public Dictionary As String = ""
    Public WordList() As String
    Public bNo3LetterWords As Boolean = False
    ''' <summary>
    ''' Double-quote character, used to wrap words in log messages.
    ''' </summary>
    Public QS As String = Chr(34)


    Public Sub CleanupDictionary()

        ' Any error, including a failed backup or file write, jumps to ErrorHandler, which logs the
        ' error and closes the file.
        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim iDuplicates As Integer = 0
        Dim iFile As Integer = FreeFile()
        Dim cMatches() As String
        Dim iCount As Integer
        Dim cAlphabet As String = "abcdefghijklmnopqrstuvwxyz"
        Dim cLetter1 As String = ""
        Dim cLetter2 As String = ""
        Dim ix As Integer
        Dim jx As Integer
        Dim v As String
        Dim iMinWordLength As Integer = 3
        Dim iMaxWordLength As Integer = 7

        frmMain.lbResults.Items.Clear()
        v = InputBox("Enter the minimum word length", AppT, iMinWordLength)
        ' A cancelled box or a non-numeric entry gives Val of 0, so the routine exits before the
        ' backup or any file write.
        If Val(v) < 3 Then Exit Sub
        iMinWordLength = Val(v)

        v = InputBox("Enter the maximum word length", AppT, iMaxWordLength)
        If Val(v) < iMinWordLength Then Exit Sub
        iMaxWordLength = Val(v)

        ' File.Copy throws if the target exists, so the previous backup is removed first.
        If File.Exists(Dictionary & ".bak") Then File.Delete(Dictionary & ".bak")
        File.Copy(Dictionary, Dictionary & ".bak")
        frmMain.AddToLog("Backed up the dictionary file ...")

        frmMain.AddToLog("Dictionary is starting with " & numFormat(UBound(WordList) + 1) & " words")
        frmMain.AddToLog("Deleting words shorter than " & iMinWordLength & " letters and longer than " & iMaxWordLength & " letters ...")

        FileOpen(iFile, Dictionary, OpenMode.Output)
        For i = LBound(WordList) To UBound(WordList)
            If WordList(i).Length >= iMinWordLength And WordList(i).Length <= iMaxWordLength Then
                PrintLine(iFile, WordList(i))
            End If
        Next i
        FileClose(iFile)
        ' Reloads from disk so the sort pass sees only the words that passed the length filter.
        WordList = File.ReadAllLines(Dictionary)
        frmMain.AddToLog("Dictionary now has " & numFormat(UBound(WordList) + 1) & " words")

        frmMain.AddToLog("Sorting word list ...")
        ' Lowercasing puts words that differ only in case next to each other after sorting, where
        ' the duplicate check can catch them.
        For i = LBound(WordList) To UBound(WordList)
            WordList(i) = WordList(i).ToLower
        Next

        iFile = FreeFile()
        FileOpen(iFile, Dictionary, OpenMode.Output)
        ' Only words whose first two characters are both letters a to z fall into a group, so only
        ' those are written back.
        For ix = 1 To 26
            cLetter1 = Mid(cAlphabet, ix, 1)
            For jx = 1 To 26
                cLetter2 = Mid(cAlphabet, jx, 1)
                ' Matches start at index 1. Index 0 stays unused, and the sort and output loops
                ' both begin at 1.
                ReDim cMatches(0)
                iCount = 0
                For i = LBound(WordList) To UBound(WordList)
                    If Left(WordList(i), 2) = cLetter1 & cLetter2 Then
                        iCount = iCount + 1
                        If iCount > UBound(cMatches) Then ReDim Preserve cMatches(iCount + 200)
                        cMatches(iCount) = WordList(i)
                    End If
                Next i
                ReDim Preserve cMatches(iCount)
                SortStringArray(cMatches)
                For i = 1 To UBound(cMatches)
                    ' Equal words are adjacent after sorting. Each word is compared with the one
                    ' before it, so only the first copy is written.
                    If Not cMatches(i) = cMatches(i - 1) Then
                        PrintLine(iFile, cMatches(i))
                    Else
                        frmMain.AddToLog("Skipped duplicate word " & QS & cMatches(i) & QS)
                        iDuplicates += 1
                    End If
                Next i
            Next
        Next
        FileClose(iFile)
        WordList = File.ReadAllLines(Dictionary)

        If iDuplicates > 0 Then
            v = numFormat(UBound(WordList) + 1) & " words"
            frmMain.AddToLog("Dictionary now has " & v)
            frmMain.sbMsg.Text = "Dictionary contains " & v
        End If
        frmMain.AddToLog("Done!")

' Normal completion also falls through here, so the error number decides whether anything is
' logged.
ErrorHandler:
        If Err.Number <> 0 Then frmMain.AddToLog("Error! " & Err.Number & " - " & Err.Description)
        ' A close that fails again, as on a full disk, still releases the file and is ignored.
        On Error GoTo -1
        On Error Resume Next
        FileClose()

    End Sub

    ''' <summary>
    ''' Bubble sort over indexes 1 to UBound. It repeats full passes until one makes no swap, and
    ''' index 0 is never moved.
    ''' </summary>
    Sub SortStringArray(vAry() As String)

        Dim i As Long
        Dim bHappened As Boolean
        Dim s As String

REDO_SORT:
        bHappened = False

        For i = 1 To UBound(vAry) - 1
            If CompareStrings(vAry(i + 1), vAry(i)) Then
                s = vAry(i)
                vAry(i) = vAry(i + 1)
                vAry(i + 1) = s
                bHappened = True
            End If
        Next

        ' Lets the form repaint between passes, which can be many on a large group.
        Application.DoEvents()

        If bHappened Then GoTo REDO_SORT

    End Sub

    ''' <summary>
    ''' Compares character by character on upper-cased code points. If one string is a prefix of the
    ''' other, the shorter one counts as smaller: "cat" against "cats" returns True. Equal strings
    ''' return False, so the sort never swaps equal neighbours and can stop.
    ''' </summary>
    Private Function CompareStrings(String1 As String, String2 As String) As Boolean

        'Purpose:   Compare two strings For sorting in ascending order
        'Accepts:   Two strings
        'Returns:   True If String1 < String2
        'Note:      Ignores case.

        Dim N As Long
        Dim CompVal1 As Long
        Dim CompVal2 As Long

        If Len(String1) < Len(String2) Then
            For N = 1 To Len(String1)
                CompVal1 = AscW(UCase(Mid(String1, N, 1)))
                CompVal2 = AscW(UCase(Mid(String2, N, 1)))
                If CompVal1 < CompVal2 Then
                    Return True
                ElseIf CompVal2 < CompVal1 Then
                    Return False
                End If
            Next
            Return True
        ElseIf Len(String2) < Len(String1) Then
            For N = 1 To Len(String2)
                CompVal1 = AscW(UCase(Mid(String1, N, 1)))
                CompVal2 = AscW(UCase(Mid(String2, N, 1)))
                If CompVal1 < CompVal2 Then
                    Return True
                ElseIf CompVal2 < CompVal1 Then
                    Return False
                End If
            Next
            Return False
        Else
            For N = 1 To Len(String1)
                CompVal1 = AscW(UCase(Mid(String1, N, 1)))
                CompVal2 = AscW(UCase(Mid(String2, N, 1)))
                If CompVal1 < CompVal2 Then
                    Return True
                ElseIf CompVal2 < CompVal1 Then
                    Return False
                End If
            Next
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, so "C:\a\b.txt" gives "b.txt". With a trailing
    ''' backslash or no backslash, the input comes back unchanged.
    ''' </summary>
    Public Function GetFName(SrcPath As String) As String

        Dim i As Integer
        i = InStrRev(SrcPath, "\")
        If i > 0 Then
            If i < Len(SrcPath) Then
                GetFName = Mid$(SrcPath, i + 1)
            Else
                GetFName = SrcPath
            End If
        Else
            GetFName = SrcPath
        End If

    End Function

    ''' <summary>
    ''' Returns the text before the last backslash, so "C:\a\b.txt" gives "C:\a". A leading-only
    ''' backslash or no backslash gives "".
    ''' </summary>
    Public Function GetFPath(SrcPath As String) As String

        Dim i As Integer
        i = InStrRev(SrcPath, "\")
        If i > 0 Then
            If i > 1 Then
                GetFPath = Left(SrcPath, i - 1)
            Else
                GetFPath = ""
            End If
        Else
            GetFPath = ""
        End If

    End Function

    Public Sub ShellFile(SFile As String)

        On Error Resume Next

        Dim p As New Process

        With p
            ' Shell execution lets a document open in its associated program, and any failure is
            ' ignored through On Error Resume Next.
            .StartInfo.UseShellExecute = True
            .StartInfo.Arguments = ""
            .StartInfo.WorkingDirectory = GetFPath(SFile)
            .StartInfo.CreateNoWindow = False
            .StartInfo.FileName = SFile
            .Start()
        End With

    End Sub

    Public Function numFormat(iValue As Integer) As String

        ' Groups thousands, so 12345 becomes "12,345" and 0 becomes "0". The separator follows the
        ' current culture.
        numFormat = Format(iValue, "###,##0")

    End Function

End Module
