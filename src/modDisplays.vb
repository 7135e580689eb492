Module modDisplays
    Dim lastNumDisplays As Integer
    Dim lastTWidth As Integer
    Dim lastTHeight As Integer

    Sub RestoreFormPosition(ByRef myForm As Form)
        Dim fName As String
        Dim fLeft As String
        Dim fTop As String
        Dim fWidth As String
        Dim fHeight As String
        Dim iTotalWidth As Integer
        Dim iTotalHeight As Integer

        'Should we find the form's position in the registry?
        fName = myForm.Name.ToLower

        'Check if the window position has changed.
        'If so, then reset everything to defaults,
        'because we don't want a form appear totally outside the visible
        'area, or possibly super large.

        'Is there more than one monitor attached to the computer?
        For Each scr As Screen In Screen.AllScreens

            iTotalWidth = iTotalWidth + scr.Bounds.Width
            iTotalHeight = iTotalHeight + scr.Bounds.Height

        Next

        ' Each total defaults to the current value, so on the first run nothing looks changed and
        ' no reset happens.
        lastNumDisplays = Val(GetSetting(RegT, "Display", "Number of displays", System.Windows.Forms.Screen.AllScreens.Length))            ' number of displays
        ' Widths and heights are summed over all screens, so two 1920x1080 monitors give 3840 by
        ' 2160 whatever their arrangement.
        lastTWidth = Val(GetSetting(RegT, "Display", "Width", iTotalWidth))                  'width of all displays
        lastTHeight = Val(GetSetting(RegT, "Display", "Height", iTotalHeight))               'height of all displays

        fLeft = GetSetting(RegT, "Display", fName & "_left", "")
        fTop = GetSetting(RegT, "Display", fName & "_top", "")
        fWidth = GetSetting(RegT, "Display", fName & "_width", "")
        fHeight = GetSetting(RegT, "Display", fName & "_height", "")

        ' A form with no saved position yet gets the centered default.
        If fLeft = "" Or fTop = "" Or fWidth = "" Or fHeight = "" Then
            GetDefaultFormPosition(myForm, fLeft, fTop, fWidth, fHeight)
        End If

        'Check bad position conditions.
        If System.Windows.Forms.Screen.AllScreens.Length < lastNumDisplays Or (Not lastTWidth = iTotalWidth) Or (Not lastTHeight = iTotalHeight) Then
            GetDefaultFormPosition(myForm, fLeft, fTop, fWidth, fHeight)
        End If

        ' The String values convert implicitly to Integer here, so a non-numeric saved value
        ' raises an error.
        myForm.Left = fLeft
        myForm.Top = fTop
        myForm.Width = fWidth
        myForm.Height = fHeight

    End Sub

    ''' <summary>
    ''' This compares against the totals loaded by RestoreFormPosition, so that must have run
    ''' earlier in the session. Otherwise the fields are 0 and a reset is always detected.
    ''' </summary>
    Sub SaveFormPosition(ByRef myForm As Form)
        Dim fName As String
        Dim fLeft As String
        Dim fTop As String
        Dim fWidth As String
        Dim fHeight As String
        Dim iTotalWidth As Integer
        Dim iTotalHeight As Integer

        'Save Current Form Position, fname.Left, fname.width, fname.top, fname.height to registry
        fName = myForm.Name.ToLower
        fLeft = myForm.Left
        fTop = myForm.Top
        fWidth = myForm.Width
        fHeight = myForm.Height

        For Each scr As Screen In Screen.AllScreens
            iTotalWidth = iTotalWidth + scr.Bounds.Width
            iTotalHeight = iTotalHeight + scr.Bounds.Height
        Next

        ' The display totals are written before the minimized check, so they are stored even when
        ' the form coordinates are not.
        SaveSetting(RegT, "Display", "Number of displays", System.Windows.Forms.Screen.AllScreens.Length)            ' number of displays
        SaveSetting(RegT, "Display", "Width", iTotalWidth)                  'width of all displays
        SaveSetting(RegT, "Display", "Height", iTotalHeight)               'height of all displays

        'Check bad position conditions
        If System.Windows.Forms.Screen.AllScreens.Length < lastNumDisplays Or (Not lastTWidth = iTotalWidth) Or (Not lastTHeight = iTotalHeight) Then
            GetDefaultFormPosition(myForm, fLeft, fTop, fWidth, fHeight)
        ElseIf myForm.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        SaveSetting(RegT, "Display", fName & "_left", fLeft)
        SaveSetting(RegT, "Display", fName & "_width", fWidth)
        SaveSetting(RegT, "Display", fName & "_top", fTop)
        SaveSetting(RegT, "Display", fName & "_height", fHeight)
    End Sub

    ''' <summary>
    ''' The form is centered on the primary screen at its current size. For example, a 1920 wide
    ''' screen and an 800 wide form give left = 560.
    ''' </summary>
    Private Sub GetDefaultFormPosition(ByRef myForm As Form, ByRef fLeft As String, ByRef fTop As String,
                              ByRef fWidth As String, ByRef fHeight As String)
        'dimensions of primary screen
        Dim iPrimaryWidth As Integer
        Dim iPrimaryHeight As Integer

        iPrimaryWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        iPrimaryHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        'Set the form to the middle of the viewable screen or main form
        fLeft = (iPrimaryWidth / 2) - (myForm.Width / 2)
        fTop = (iPrimaryHeight / 2) - (myForm.Height / 2)
        fWidth = myForm.Width
        fHeight = myForm.Height

    End Sub

End Module
