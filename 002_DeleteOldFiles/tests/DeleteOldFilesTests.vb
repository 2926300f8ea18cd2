' Runs the built DeleteOldFiles.exe as a user does, one process a run (Main keeps its state in
' module fields), on a temporary folder whose files get their dates set.
Public Class DeleteOldFilesTests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder per test instance keeps each test's files apart; Dispose removes it.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "dof" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The executable is expected beside the test assembly.
    ''' </summary>
    Private ReadOnly program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DeleteOldFiles.exe")

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ' Makes a file last changed (and created) changedDaysAgo and last opened openedDaysAgo.
    Private Function MakeFile(name As String, changedDaysAgo As Integer, Optional openedDaysAgo As Integer = -1) As String
        Dim file = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, name)
        ' Creation time is set equal to write time, so -dcr and -dch see the same age and only
        ' -dop can differ.
        IO.File.SetCreationTime(file, Now.AddDays(-changedDaysAgo))
        IO.File.SetLastWriteTime(file, Now.AddDays(-changedDaysAgo))
        ' A negative openedDaysAgo means "same as changed". For example, MakeFile("a.log", 60)
        ' puts all three dates 60 days back, while MakeFile("opened.log", 60, 2) was last opened 2
        ' days ago.
        IO.File.SetLastAccessTime(file, Now.AddDays(-If(openedDaysAgo < 0, changedDaysAgo, openedDaysAgo)))
        Return file
    End Function

    Private Function Run(ParamArray args As String()) As String
        ' Each argument is wrapped in quotes, with inner quotes sent as \", so paths with spaces
        ' or quotes reach the program as one argument each.
        Dim quoted = String.Join(" ", args.Select(Function(a) """" & a.Replace("""", "\""") & """"))
        Dim info As New ProcessStartInfo(program, quoted) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' On Unix the executable runs under mono. MONO_IOMAP=all lets it accept backslash paths
        ' and ignore case, and the UTF-8 settings keep the Russian messages readable in the
        ' captured output.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            info.FileName = "mono"
            info.Arguments = """" & program & """ " & quoted
            info.EnvironmentVariables("MONO_IOMAP") = "all"
            info.EnvironmentVariables("LANG") = "C.UTF-8"
            info.StandardOutputEncoding = Text.Encoding.UTF8
        End If
        Using child = Process.Start(info)
            ' Output is read to the end before waiting, so a full output pipe cannot block the
            ' child while the test waits for it to exit.
            Dim output = child.StandardOutput.ReadToEnd()
            child.WaitForExit()
            Return output
        End Using
    End Function

    Private Function LogIn(logFolder As String) As String
        ' Single fails the test unless the run left exactly one log_*.txt in that folder.
        Return IO.File.ReadAllText(Directory.GetFiles(logFolder, "log_*.txt").Single())
    End Function

    <Fact>
    Public Sub HelpPrintsTheSyntax()
        Dim output = Run("-h")
        Assert.Contains("DeleteOldFiles [-dcr|-dch|-dop] -p path -i interval -m mask", output)
        Assert.Contains("-eop interval", output)
    End Sub

    <Fact>
    Public Sub DeletesOldFilesThatMatchTheMaskAndPrintsThem()
        ' Ages of 60 and 0 days sit on either side of the 30-day interval; c.txt is old but does
        ' not match the mask.
        Dim old = MakeFile("a.log", 60)
        Dim recent = MakeFile("b.log", 0)
        Dim other = MakeFile("c.txt", 60)
        Dim output = Run("-dch", "-p", folder, "-i", "30", "-m", "*.log")
        Assert.False(IO.File.Exists(old))
        Assert.True(IO.File.Exists(recent))
        Assert.True(IO.File.Exists(other))
        ' The deleted list follows its header line, and each path ends with ";".
        Assert.Contains("Удалены следующие файлы:" & vbCrLf & old & ";", output)
    End Sub

    <Fact>
    Public Sub EachModeReadsItsOwnDate()
        ' Each file is old by one date and recent by the other. With -v nothing is deleted, so the
        ' same two files serve all three modes.
        Dim changedLongAgo = MakeFile("changed.log", 60, 1)
        Dim openedLongAgo = MakeFile("opened.log", 1, 60)
        For Each mode In {"-dcr", "-dch", "-dop"}
            Dim output = Run(mode, "-p", folder, "-i", "30", "-m", "*.log", "-v")
            ' Both -dcr and -dch read the 60-day date of changed.log, while -dop reads its 1-day
            ' open date.
            Assert.Equal(mode <> "-dop", output.Contains(changedLongAgo))
            Assert.Equal(mode = "-dop", output.Contains(openedLongAgo))
        Next
    End Sub

    <Fact>
    Public Sub MasksAreCommaSeparatedAndRecheckedByExtensionWithoutEt()
        Dim log = MakeFile("a.log", 60)
        Dim tmp = MakeFile("b.tmp", 60)
        Dim txt = MakeFile("c.txt", 60)
        Dim archive = MakeFile("d.tar.gz", 60)
        ' The comma-separated list under -t removes the .log and .tmp files but leaves d.tar.gz.
        ' That file goes only in the second run, when *.tar.gz is the -m mask and -et is given.
        Run("-dch", "-p", folder, "-i", "30", "-t", "*.log,*.tmp,*.tar.gz")
        Assert.False(IO.File.Exists(log))
        Assert.False(IO.File.Exists(tmp))
        Assert.True(IO.File.Exists(txt))
        Assert.True(IO.File.Exists(archive))

        Run("-dch", "-p", folder, "-i", "30", "-m", "*.tar.gz", "-et", "*.txt")
        Assert.False(IO.File.Exists(archive))
    End Sub

    <Fact>
    Public Sub RecursionReachesSubfoldersAndRemovesTheFoldersTheRunEmpties()
        ' Without -r only the top level is searched, so a\old.log stays, yet -d still removes the
        ' empty folder c.
        Dim top = MakeFile("top.log", 60)
        Dim deep = MakeFile("a\old.log", 60)
        Dim kept = MakeFile("b\new.log", 0)
        Directory.CreateDirectory(Path.Combine(folder, "c"))
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-d")
        Assert.False(IO.File.Exists(top))
        Assert.True(IO.File.Exists(deep))
        Assert.False(Directory.Exists(Path.Combine(folder, "c")))

        ' With -r, folder a is emptied and then removed and listed; b keeps its recent file and so
        ' stays.
        Dim output = Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-r", "-d")
        Assert.False(Directory.Exists(Path.Combine(folder, "a")))
        Assert.True(IO.File.Exists(kept))
        Assert.Contains(Path.Combine(folder, "a") & ";", output)

        ' Without -r the start folder stays even when the run empties it.
        Run("-dch", "-p", Path.GetDirectoryName(kept), "-i", "0", "-m", "*.log", "-d", "-ld")
        ' An interval of 0 makes the 0-day file old. The -ld log lands in the start folder, which
        ' is still there holding that single log.
        Assert.False(IO.File.Exists(kept))
        Assert.Single(Directory.GetFiles(Path.GetDirectoryName(kept), "log_*.txt"))
    End Sub

    <Fact>
    Public Sub PreviewListsFilesAndFoldersAndDeletesNothing()
        Dim old = MakeFile("a.log", 60)
        Dim empty = Directory.CreateDirectory(Path.Combine(folder, "e")).FullName
        Dim output = Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-r", "-d", "-v")
        Assert.True(IO.File.Exists(old))
        Assert.True(Directory.Exists(empty))
        Assert.Contains("В случае удаления будут стерты следующие файлы:" & vbCrLf & old & ";", output)
        Assert.Contains("В случае удаления будут удалены следующие каталоги:" & vbCrLf & empty & ";", output)
    End Sub

    <Fact>
    Public Sub EachLogOptionWritesTheDeletedFiles()
        Dim old = MakeFile("a.log", 60)
        ' -ld writes the log into the folder given by -p.
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-ld")
        Assert.Contains(old, LogIn(folder))

        Dim logFolder = Path.Combine(folder, "logs")
        old = MakeFile("b.log", 60)
        ' -lf naming a folder that does not exist yet gets a log_*.txt created inside it.
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-lf", logFolder)
        Assert.Contains(old, LogIn(logFolder))

        Dim logFile = Path.Combine(folder, "named", "run.txt")
        old = MakeFile("c.log", 60)
        ' -lf naming a .txt path writes that exact file, creating its folder.
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-lf", logFile)
        Assert.Contains(old, IO.File.ReadAllText(logFile))

        ' -l writes beside the shared executable, so existing logs are noted first and only the
        ' ones this run adds are deleted.
        Dim programLogs = Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "log_*.txt")
        old = MakeFile("d.log", 60)
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-l")
        Dim logs = Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "log_*.txt")
        Assert.Contains(logs, Function(log) IO.File.ReadAllText(log).Contains(old))
        For Each log In logs.Except(programLogs)
            IO.File.Delete(log)
        Next
    End Sub

    <Fact>
    Public Sub ExcludedTypesAndFoldersAreKept()
        Dim log = MakeFile("a.log", 60)
        Dim tmp = MakeFile("b.tmp", 60)
        Dim upper = MakeFile("e.TXT", 60)
        Dim excluded = MakeFile("keep\deep\c.log", 60)
        Dim other = MakeFile("other\d.log", 60)
        Dim excludedAsTyped = MakeFile("typed\f.log", 60)
        ' -et is matched ignoring case, so e.TXT is kept. The -ed entry "TYPED\" still excludes
        ' folder typed despite its case and trailing backslash, and keep also covers keep\deep.
        ' other is not excluded, so its file goes.
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.*", "-r", "-et", "*.tmp,*.txt", "-ed", Path.Combine(folder, "TYPED") & "\," & Path.Combine(folder, "keep"))
        Assert.False(IO.File.Exists(log))
        Assert.True(IO.File.Exists(tmp))
        Assert.True(IO.File.Exists(upper))
        Assert.True(IO.File.Exists(excluded))
        Assert.False(IO.File.Exists(other))
        Assert.True(IO.File.Exists(excludedAsTyped))

        ' Types may be given without the dot.
        log = MakeFile("g.log", 60)
        ' Without -r, only the top-level g.log is at stake.
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.*", "-et", "tmp,txt")
        Assert.False(IO.File.Exists(log))
        Assert.True(IO.File.Exists(tmp))
        Assert.True(IO.File.Exists(upper))
    End Sub

    <Fact>
    Public Sub RecentlyChangedOrOpenedFilesAreKept()
        ' The file changed 60 days ago but was opened 2 days ago; -eop 7 keeps it because its last
        ' open is within 7 days.
        Dim opened = MakeFile("opened.log", 60, 2)
        Dim stale = MakeFile("stale.log", 60)
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-eop", "7")
        Assert.True(IO.File.Exists(opened))
        Assert.False(IO.File.Exists(stale))

        ' -ech 100 keeps it, since its change 60 days ago is within 100 days; with -ech 10 neither
        ' exclusion holds (opened 2 days back is more than 1), so it is deleted.
        Run("-dcr", "-p", folder, "-i", "30", "-m", "*.log", "-eop", "1", "-ech", "100")
        Assert.True(IO.File.Exists(opened))
        Run("-dcr", "-p", folder, "-i", "30", "-m", "*.log", "-eop", "1", "-ech", "10")
        Assert.False(IO.File.Exists(opened))
    End Sub

    ' Root may delete any file or folder that is not made immutable (chattr +i).
    <Fact>
    Public Sub WhatCannotBeDeletedIsReportedAndTheRunGoesOnToItsLog()
        Dim stuck = MakeFile("a.log", 60)
        Dim old = MakeFile("b.log", 60)
        Dim stuckFolder = Directory.CreateDirectory(Path.Combine(folder, "stuck")).FullName
        ' Both paths are quoted into one argument string for chattr.
        Dim immutable = """" & stuck & """ """ & stuckFolder & """"
        Process.Start("chattr", "+i " & immutable).WaitForExit()
        Try
            Dim output = Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-r", "-d", "-ld")
            Assert.Contains("Файл " & stuck & " не удален", output)
            Assert.Contains("Каталог " & stuckFolder & " не удален", output)
            Assert.False(IO.File.Exists(old))
            ' The log holds only the file actually deleted, one path ending in ";" and a line
            ' break; the failures appear only in the output.
            Assert.Equal(old & ";" & vbCrLf, LogIn(folder))
        Finally
            ' The flag is cleared so Dispose can delete the folder.
            Process.Start("chattr", "-i " & immutable).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub RecycleBinOptionDeletesTheFile()
        Dim old = MakeFile("a.log", 60)
        Run("-dch", "-p", folder, "-i", "30", "-m", "*.log", "-rb")
        Assert.False(IO.File.Exists(old))
    End Sub

    <Theory>
    <InlineData("Неопознаная ошибка", "-dch", "-p", "{p}", "-i", "abc", "-m", "*.log")>
    <InlineData("Введены ошибочные параметры", "-dch", "-x")>
    <InlineData("Неправильно заданы параметры")>
    <InlineData("Указано несколько режимов работы", "-dcr", "-dch", "-p", "{p}", "-i", "30", "-m", "*.log")>
    <InlineData("Указано несколько режимов логирования", "-dch", "-p", "{p}", "-i", "30", "-m", "*.log", "-l", "-l")>
    <InlineData("Синтаксическая ошибка в наименовании каталога", "-dch", "-p", "{p}""", "-i", "30", "-m", "*.log")>
    <InlineData("содержит корневой каталог", "-dch", "-p", "{p}", "-i", "30", "-m", "*.log", "-ed", "{p}")>
    <InlineData("–ech с режимом –dch", "-dch", "-p", "{p}", "-i", "30", "-m", "*.log", "-ech", "5")>
    <InlineData("–ech с режимом –dop", "-dop", "-p", "{p}", "-i", "30", "-m", "*.log", "-ech", "5")>
    <InlineData("–eop с режимом –dop", "-dop", "-p", "{p}", "-i", "30", "-m", "*.log", "-eop", "5")>
    <InlineData("Заданы не все обязательные параметры", "-dch", "-p", "{p}", "-i", "30")>
    <InlineData("Не задан режим работы", "-p", "{p}", "-i", "30", "-m", "*.log")>
    Public Sub WrongInputAnswersWithItsMessageAndDeletesNothing(message As String, ParamArray args As String())
        ' A fresh old file is made for each case and must survive every error.
        Dim old = MakeFile("a.log", 60)
        ' {p} becomes the temporary folder; one case appends a stray quote to it to produce a bad
        ' folder name.
        Dim output = Run(args.Select(Function(a) a.Replace("{p}", folder)).ToArray())
        ' Every error output contains the general error word as well as the case's own message.
        Assert.Contains("Ошибка", output)
        Assert.Contains(message, output)
        Assert.True(IO.File.Exists(old))
    End Sub
End Class
