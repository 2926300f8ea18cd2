' Drives the configurator's forms as a user does: fields are filled and buttons clicked. Runs
' under an X display (xvfb-run); no test reaches a message box or a file or folder dialog.
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' Per-user registry path where the attention notice stores its checkbox state as the strings
    ''' "1" or "0"; the notice tests read and set it directly.
    ''' </summary>
    Private Const RegistryKey As String = "HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\"
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts from a freshly
    ''' constructed main form with no leftover field contents.
    ''' </summary>
    Private ReadOnly form As New frmMainForm

    Public Sub New()
        ' The form is shown before any test runs so its Load work has happened and the defaults
        ' checked by StartShowsDefaults are in place.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied to a list first because closing a form removes it from
        ' Application.OpenForms. This also closes any notice or about box that a test left open.
        For Each openForm In Application.OpenForms.Cast(Of Form).ToList()
            openForm.Close()
        Next
        ' This runs even when a test such as the exit test has already closed the main form.
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Fills only the four fields a command needs, clicks create, and returns the resulting text.
    ''' The command is rebuilt from the current option states on each call, so tests can change a
    ''' mode or option and call this again to compare.
    ''' </summary>
    Private Function CreateCommand() As String
        form.txtProgramFolder.Text = "C:\Tools"
        form.txtDFFoldrer.Text = "D:\Logs"
        form.txtMaskDF.Text = "*.log"
        form.mtbIntervalDF.Text = "30"
        form.btnCreateExpression.PerformClick()
        Return form.txtExpressionDF.Text
    End Function

    ''' <summary>
    ''' All four command buttons share one state: off while the expression field is empty, on once a
    ''' command has been created.
    ''' </summary>
    Private Sub AssertCommandButtons(enabled As Boolean)
        Assert.Equal(enabled, form.btnAddExpression.Enabled)
        Assert.Equal(enabled, form.btnCleanCommands.Enabled)
        Assert.Equal(enabled, form.btnExecuteCommands.Enabled)
        Assert.Equal(enabled, form.btnCreateBatFile.Enabled)
    End Sub

    ' Raises a click or key press on a control as the mouse or keyboard would.
    Private Shared Sub UserInput(control As Control, handler As String, args As EventArgs)
        ' OnClick and OnKeyPress are protected instance members of Control, hence NonPublic or
        ' Instance. Invoking them runs the control's own user-input path, which a plain property
        ' assignment would skip.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        control.GetType().GetMethod(handler, flags).Invoke(control, {args})
    End Sub

    ''' <summary>
    ''' The notice is found by its type among the open forms, because the test never holds the
    ''' instance the main form creates.
    ''' </summary>
    Private Function NoticeShown() As Boolean
        Return Application.OpenForms.OfType(Of frmAttentionForm).Any()
    End Function

    <Fact>
    Public Sub StartShowsDefaults()
        ' Creation-date mode is the default, and logging is off, so the log-location choices are
        ' disabled; with an empty expression the command buttons are off too.
        Assert.True(form.rbByDateCreate.Checked)
        Assert.False(form.cbEnableLog.Checked)
        Assert.False(form.rbLogInProgramFolder.Enabled)
        Assert.Equal("", form.txtExpressionDF.Text)
        AssertCommandButtons(False)
    End Sub

    <Fact>
    Public Sub CreateCommandJoinsTheRequiredFieldsAndEnablesTheButtons()
        ' The program folder gets DeleteOldFiles.exe appended and the whole path quoted, -dcr
        ' stands for the default creation mode, the path is quoted, and the interval and mask are
        ' left unquoted.
        Assert.Equal("""C:\Tools\DeleteOldFiles.exe"" -dcr -p ""D:\Logs"" -i 30 -m *.log", CreateCommand())
        AssertCommandButtons(True)
    End Sub

    <Fact>
    Public Sub EachModeHasItsSwitchAndTurnsOffTheDateExclusionsItForbids()
        ' Both exclusions are set while creation mode still allows them; the later mode switches
        ' show which ones each mode keeps.
        form.cbExludeFileByChangeDate.Checked = True
        form.mtbIntervalChF.Text = "5"
        form.cbExcludeFileByOpenDate.Checked = True
        form.mtbIntervalOF.Text = "7"
        Assert.EndsWith("-dcr -p ""D:\Logs"" -i 30 -m *.log -ech 5 -eop 7", CreateCommand())

        form.rbByDateChange.Checked = True
        Assert.False(form.cbExludeFileByChangeDate.Enabled)
        Assert.True(form.cbExcludeFileByOpenDate.Enabled)
        Assert.EndsWith("-dch -p ""D:\Logs"" -i 30 -m *.log -eop 7", CreateCommand())

        form.rbByDateOpen.Checked = True
        Assert.False(form.cbExludeFileByChangeDate.Enabled)
        Assert.False(form.cbExcludeFileByOpenDate.Enabled)
        Assert.EndsWith("-dop -p ""D:\Logs"" -i 30 -m *.log", CreateCommand())

        ' Back in creation mode -ech 5 returns, so the checkbox state and interval survived while
        ' the control was disabled.
        form.rbByDateCreate.Checked = True
        Assert.True(form.cbExludeFileByChangeDate.Enabled)
        Assert.EndsWith("-dcr -p ""D:\Logs"" -i 30 -m *.log -ech 5 -eop 7", CreateCommand())
    End Sub

    <Fact>
    Public Sub EachLogChoiceAddsItsSwitch()
        ' Turning logging on selects the program-folder choice, which adds the bare -l switch.
        form.cbEnableLog.Checked = True
        Assert.True(form.rbLogInProgramFolder.Checked)
        Assert.EndsWith("*.log -l", CreateCommand())
        form.rbLogInDeleteFilesFolder.Checked = True
        Assert.EndsWith("*.log -ld", CreateCommand())
        ' Only the input-folder choice enables the log-folder field, and its path is quoted
        ' because it contains a space.
        form.rbLogInInputFolder.Checked = True
        Assert.True(form.txtLogFolder.Enabled)
        form.txtLogFolder.Text = "E:\My Logs"
        Assert.EndsWith("*.log -lf ""E:\My Logs""", CreateCommand())
        ' With logging off no log switch is added, whichever location choice is still selected.
        form.cbEnableLog.Checked = False
        Assert.EndsWith("*.log", CreateCommand())
    End Sub

    <Fact>
    Public Sub OptionsFollowTheMaskInTheirFixedOrder()
        form.cbRecursiveDeleteFiles.Checked = True
        form.cbDeleteFolders.Checked = True
        form.cbDeleteInRecycleBin.Checked = True
        form.cbShowDeleteFiles.Checked = True
        form.cbExcludeTypeFiles.Checked = True
        form.txtExcludeTypeFiles.Text = "*.tmp"
        form.cbExcludeDirectory.Checked = True
        ' The exclude-directory box enables the add button that picks folders; the test types an
        ' already-quoted path instead so that no dialog opens.
        Assert.True(form.btnAddButton.Enabled)
        form.txtExcludeDirectory.Text = """D:\Logs\Keep"""
        form.cbExludeFileByChangeDate.Checked = True
        form.mtbIntervalChF.Text = "5"
        form.cbExcludeFileByOpenDate.Checked = True
        form.mtbIntervalOF.Text = "7"
        ' The options come out in a fixed order (-r, -d, -rb, -v, -et, -ed, -ech, -eop) after the
        ' mask.
        Assert.EndsWith("*.log -r -d -rb -v -et *.tmp -ed ""D:\Logs\Keep"" -ech 5 -eop 7", CreateCommand())
    End Sub

    <Fact>
    Public Sub AddCommandAppendsAfterABlankLineAndCleanEmptiesTheField()
        Dim first = CreateCommand()
        form.rbByDateChange.Checked = True
        ' Add builds a new command from the current fields (now -dch) and appends it to the
        ' existing text after an empty line.
        form.btnAddExpression.PerformClick()
        Assert.Equal(first & vbNewLine & vbNewLine & first.Replace("-dcr", "-dch"), form.txtExpressionDF.Text)

        form.btnCleanCommands.PerformClick()
        Assert.Equal("", form.txtExpressionDF.Text)
        AssertCommandButtons(False)
    End Sub

    <Fact>
    Public Sub NoticeCheckboxWritesTheRegistryValue()
        Using notice As New frmAttentionForm
            notice.Show()
            notice.cbDisableAttentionForm.Checked = True
            ' Registry.GetValue returns the given default "" if the value is missing.
            Assert.Equal("1", Registry.GetValue(RegistryKey, "ShowAttentionForm", ""))
            notice.cbDisableAttentionForm.Checked = False
            Assert.Equal("0", Registry.GetValue(RegistryKey, "ShowAttentionForm", ""))
        End Using
    End Sub

    <Fact>
    Public Sub NoticeShowsOnOpenDateChoicesUnderWindows7WhileTheValueIsZero()
        ' Windows 7 reports OS version 6.1, and only there is the notice expected; elsewhere the
        ' expected value is False.
        Dim windows7 = Left(Environment.OSVersion.Version.ToString(), 3) = "6.1"
        ' A stored "1" suppresses the notice even on Windows 7.
        Registry.SetValue(RegistryKey, "ShowAttentionForm", "1")
        form.rbByDateOpen.Checked = True
        Assert.False(NoticeShown())

        Registry.SetValue(RegistryKey, "ShowAttentionForm", "0")
        ' Creation mode is selected first so that choosing open-date again raises the change
        ' event.
        form.rbByDateCreate.Checked = True
        form.rbByDateOpen.Checked = True
        Assert.Equal(windows7, NoticeShown())
        Application.OpenForms.OfType(Of frmAttentionForm).Single().Close()

        form.rbByDateCreate.Checked = True
        ' The open-date exclusion is clicked through OnClick, because a user click is what toggles
        ' the box and raises the notice check.
        UserInput(form.cbExcludeFileByOpenDate, "OnClick", EventArgs.Empty)
        Assert.True(form.cbExcludeFileByOpenDate.Checked)
        Assert.Equal(windows7, NoticeShown())
    End Sub

    <Fact>
    Public Sub MenuOpensTheAboutBoxAndExitClosesTheProgram()
        form.mnuiAbout.PerformClick()
        Assert.True(Application.OpenForms.OfType(Of frmAboutForm).Any())
        ' NoticeShown, and therefore Application.OpenForms, is empty only if Exit closed the about
        ' box as well as the main form.
        form.btnExit.PerformClick()
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub HelpRunsHhWithTheHelpFileBesideTheProgram()
        ' Creates a unique temporary folder holding a shell script named hh.exe, placed first on
        ' PATH. When the help menu launches hh, it runs this script, which writes its arguments to
        ' called.txt.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "hh-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim called = IO.Path.Combine(folder, "called.txt")
        Dim viewer = IO.Path.Combine(folder, "hh.exe")
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > " & called & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folder & IO.Path.PathSeparator & path)
        Try
            form.СправкаToolStripMenuItem.PerformClick()
            Dim waited = 0
            ' Since AndAlso binds tighter than OrElse, the loop waits, in 100 ms steps, until the
            ' script has written something or about 5 seconds have passed, because the viewer is
            ' started without waiting.
            Do Until IO.File.Exists(called) AndAlso IO.File.ReadAllText(called) <> "" OrElse waited > 5000
                Threading.Thread.Sleep(100)
                waited += 100
            Loop
            ' Trim drops the newline that echo appends.
            Assert.Equal(Application.StartupPath & "\dof_help.chm", IO.File.ReadAllText(called).Trim())
        Finally
            ' PATH is restored and the folder removed even if the assertion fails.
            Environment.SetEnvironmentVariable("PATH", path)
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub IntervalFieldTakesTheFiveDigitMaskOnTyping()
        ' The mask is applied on the first key press; "00000" requires up to five digits.
        Assert.Equal("", form.mtbIntervalDF.Mask)
        UserInput(form.mtbIntervalDF, "OnKeyPress", New KeyPressEventArgs("1"c))
        Assert.Equal("00000", form.mtbIntervalDF.Mask)
    End Sub
End Class
