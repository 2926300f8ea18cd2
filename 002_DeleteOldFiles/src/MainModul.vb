Imports System.IO

Module MainModul
    Dim strParentDir As String = ""
    Dim strMaskFile As String = ""
    Dim strExcludeType As String = ""
    Dim strLogFileName As String = ""
    Dim strExludeDirectory As String
    ''' <summary>
    ''' These values are replaced when the option is given. The two extra intervals are read only
    ''' when their exclusion flags are set.
    ''' </summary>
    Dim intInterval As Integer = 100000
    Dim intIntervalOpenFile As Integer = 100000
    Dim intIntervalChangeFile As Integer = 100000
    Dim blDeleteDirectory As Boolean = False
    Dim blCreateLog As Boolean = False
    Dim blIncludSubdir As Boolean = False
    Dim blDeleteToRecycleBin As Boolean = False
    Dim blVeiwDeletingFiles As Boolean = False
    Dim blExludeType As Boolean = False
    Dim blExludeDirectory As Boolean = False
    Dim blExludeFilesWithChangeDate As Boolean = False
    Dim blExludeFilesWithOpenDate As Boolean = False
    Dim blDeletingCreate As Boolean = False
    Dim blDeletingChange As Boolean = False
    Dim blDeletingOpen As Boolean = False
    Dim intDeletingMode As Integer
    Dim strLogFileOrDir As String '(в зависимости от значения strTypeLog)
    'в ней хранится либо наименование log файла либо наименование Log директории
    Dim strTypeLog As String 'переменная отвечает за наименование файла, l - для лога
    'в директории программы      ld - для директории в которой размещаются удаляемые файлы, lf - для
    'для указанного лога .
    'если переменная пустая - логирование не выполняется
    Dim deleteFileList As String = ""
    Dim deleteFolderList As String = ""
    Dim countFilesInDirectory As Integer = 0
    Dim countDirectoryInDirectory As Integer = 0
    Dim fileInfoObj As System.IO.FileInfo
    ''' <summary>
    ''' Taken once at start, so every file's age and the log name use the same instant.
    ''' </summary>
    Dim dateNow As DateTime = DateTime.Now

    Sub Main(ByVal inputParameters() As String)
        Dim intParamsLength As Integer
        Dim strCurrentParams As String 'переменная в которую за один проход загружается очередной входной параметр
        Dim intErrStatus As Integer = 0
        Dim boolAnalizeResult As Boolean = True 'переменная в которую помещается результат анализа  параметров
        Dim blComparisonResult As Boolean = False 'переменная в которую помещается результат сравнения имени исключенного каталога с рабочими каталогами
        Dim intStrTypeLogCount As Integer = 0
        Dim intVerifyParamCount As Integer = 0 'переменная используется при проверки наличия заданных всех обязательных параметров

        Dim countParamsMode As Integer

        ' Any runtime error here or in a called routine, other than a failed deletion, jumps to
        ' err1, which reports whatever intErrStatus holds, usually 0. Examples are a missing value
        ' after the last option or a non-numeric interval. No log is written in that case.
        On Error GoTo err1

        GetWindowsVersion()

        AboutProgramm()

        intParamsLength = inputParameters.Length()

        'входной программный блок в случае если в Command Line передается не менее 1 параметра
        If intParamsLength > 0 Then '(params 1)
            'если в Command Line указан один или несколько входных параметров запхускаем цикл по проверки параметров
            For i As Integer = 0 To intParamsLength - 1 '(params 2)
                '----------------------------------------------------------------------------------------------------------
                ' optionsHelp вывод подсказки
                '-----------------------------------------------------------------------------------------------------------
                strCurrentParams = inputParameters(i)
                Select Case strCurrentParams
                    Case "-h"
                        HelpProgramm()
                        Return
                    Case "-p"
                        strParentDir = inputParameters(i + 1)
                        boolAnalizeResult = AnalizInputParams(strParentDir)
                        If boolAnalizeResult = False Then
                            intErrStatus = 5
                            ErrAlize(intErrStatus)
                            Return
                        Else
                            intVerifyParamCount = intVerifyParamCount + 1
                        End If
                    Case "-i"
                        ' The value is converted implicitly; a non-numeric value raises an error
                        ' that err1 reports.
                        intInterval = inputParameters(i + 1)
                        intVerifyParamCount = intVerifyParamCount + 1
                    Case "-l"
                        blCreateLog = True
                        strTypeLog = "l"
                        intStrTypeLogCount = intStrTypeLogCount + 1
                        Continue For
                    Case "-t"
                        ' -t and -m set the same mask and both count as the one required mask
                        ' option.
                        strMaskFile = inputParameters(i + 1)
                        intVerifyParamCount = intVerifyParamCount + 1
                    Case "-m"
                        strMaskFile = inputParameters(i + 1)
                        intVerifyParamCount = intVerifyParamCount + 1
                    Case "-r"
                        blIncludSubdir = True
                        Continue For
                    Case "-d"
                        blDeleteDirectory = True
                        Continue For
                    Case "-et" 'исключенные типы файлов
                        strExcludeType = inputParameters(i + 1)
                        blExludeType = True
                    Case "-ed" 'исключенные каталоги
                        strExludeDirectory = inputParameters(i + 1)
                        ' Only the quote check applies here; the listed folders are not checked
                        ' for existence.
                        boolAnalizeResult = AnalizInputParams(strExludeDirectory)
                        If boolAnalizeResult = False Then
                            intErrStatus = 5
                            ErrAlize(intErrStatus)
                            Return
                        End If
                        blExludeDirectory = True
                    Case "-lf" 'логирование в указанный файл
                        blCreateLog = True
                        strLogFileOrDir = inputParameters(i + 1)
                        boolAnalizeResult = AnalizInputParams(strLogFileOrDir)
                        If boolAnalizeResult = False Then
                            intErrStatus = 5
                            ErrAlize(intErrStatus)
                            Return
                        End If
                        strTypeLog = "lf"
                        intStrTypeLogCount = intStrTypeLogCount + 1
                    Case "-ld" 'логирование в каталог находящийся рядом с указанной маской
                        blCreateLog = True
                        strTypeLog = "ld"
                        intStrTypeLogCount = intStrTypeLogCount + 1
                        Continue For
                    Case "-rb"
                        blDeleteToRecycleBin = True
                        Continue For
                    Case "-v"
                        blVeiwDeletingFiles = True
                        Continue For
                    Case "-dcr" 'изменение названия операции удаления файлов(режим удаления файлов по дате создания)
                        blDeletingCreate = True
                        intDeletingMode = 1
                        intVerifyParamCount = intVerifyParamCount + 1
                        Continue For
                    Case "-dch" 'изменение названия операции удаления файлов(режим удаления файлов по дате изменения)
                        blDeletingChange = True
                        intDeletingMode = 2
                        intVerifyParamCount = intVerifyParamCount + 1
                        Continue For
                    Case "-dop" 'изменение названия операции удаления файлов(режим удаления файлов по дате открытия)
                        blDeletingOpen = True
                        intDeletingMode = 3
                        intVerifyParamCount = intVerifyParamCount + 1
                        Continue For
                    Case "-eop" 'исключение файлов по дате чтения в дополнение к дате создания
                        intIntervalOpenFile = inputParameters(i + 1)
                        blExludeFilesWithOpenDate = True
                    Case "-ech" 'исключение файлов по дате изменения в дополнение к дате создания
                        intIntervalChangeFile = inputParameters(i + 1)
                        blExludeFilesWithChangeDate = True
                    Case Else
                        intErrStatus = 1
                        ErrAlize(intErrStatus)
                        Return
                End Select
                ' Options that take a value reach this line and skip that value, so "-p C:\x" uses
                ' two entries. Flag options use Continue For to avoid the skip; a new flag must do
                ' the same or the option after it is read as its value.
                i = i + 1 'увеличиваем счетчик на единицу для того, чтобы перейти к следующему параметру
            Next '(params 2)
            'проверка на сравнение наименования исключенного директория с одним из вызываемых
            If blExludeDirectory = True Then
                ' Each comma-separated entry is compared with -p as typed, ignoring case and a
                ' trailing backslash.
                blComparisonResult = ComparisonDirectory(strExludeDirectory, strParentDir)
                If blComparisonResult = True Then
                    intErrStatus = 6
                    ErrAlize(intErrStatus)
                    Return
                End If
            End If
            ' Repeating the same log option also counts, so "-l -l" gives error 4.
            If intStrTypeLogCount > 1 Then
                intErrStatus = 4
                ErrAlize(intErrStatus)
                Return
            End If
            'анализ параметров командной строки в случае если задано два и более параметров dc/dch/dop
            countParamsMode = AnalizeModeParams(intDeletingMode, blExludeFilesWithChangeDate, blExludeFilesWithOpenDate)
            Select Case countParamsMode
                Case 1
                    intErrStatus = 7
                    ErrAlize(intErrStatus)
                    Return
                Case 2
                    intErrStatus = 8
                    ErrAlize(intErrStatus)
                    Return
                Case 3
                    intErrStatus = 9
                    ErrAlize(intErrStatus)
                    Return
            End Select
        Else '(params 1)
            'вызываем процедуру обработки ошибки если в Command Line нет входных параметров
            intErrStatus = 2
            ErrAlize(intErrStatus)
            Return
        End If '(params 1)

        'проверка наличия всех обязательных параметров
        If blDeletingCreate = False And blDeletingChange = False And blDeletingOpen = False Then
            intErrStatus = 11
            ErrAlize(intErrStatus)
            Return
        End If
        ' And binds tighter than Or, so this holds only when exactly one mode flag is set. Two or
        ' three flags give error 3.
        If blDeletingCreate = True And blDeletingChange = False And blDeletingOpen = False _
            Or blDeletingCreate = False And blDeletingChange = True And blDeletingOpen = False _
            Or blDeletingCreate = False And blDeletingChange = False And blDeletingOpen = True Then
            ' -p, -i, -m or -t, and the mode option each add one, so a full set gives 4, e.g. -dcr
            ' -p C:\x -i 30 -m *.log. Every occurrence adds one, so the count is of occurrences,
            ' not of distinct options.
            If intVerifyParamCount < 4 Then
                intErrStatus = 10
                ErrAlize(intErrStatus)
                Return
            End If
        Else
            intErrStatus = 3
            ErrAlize(intErrStatus)
            Return
        End If

        'удаление файлов в каталоге
        Console.WriteLine(strLogFileName)

        'если входные параметры (кроме переменных выведенных выше) не или невалидны завершаем программу
        'в переменной strParentDir содержится имя каталога с которого начинается рекурсивный обход
        'если мы не хотим чтобы программа совершала рекурсивный обход то обрабатывает только директорию
        'указанную в strParentDir и завершает работу

        If blIncludSubdir Then
            'удаляем файлы соответствующие маске во всех каталогах
            DeleteFilesFromParentDirectory(strParentDir)
            DeleteFilesFromSubDirectory(strParentDir)
            If blDeleteDirectory = True Then
                'удаляем пустые каталоги во всех каталогах
                DeleteFoldersFromSubDirectory(strParentDir)
            End If
        Else
            'удаляем файлы соответствующие маске только в указанной директории
            DeleteFilesFromParentDirectory(strParentDir)
            If blDeleteDirectory = True Then
                'удаляем пустые каталоги в указанной директории
                DeleteFoldersFromSubDirectory(strParentDir)
            End If
        End If


        'Start LogFiles
        If blCreateLog = True Then
            Select Case strTypeLog
                Case "l"
                    ' The name has no zero padding: month 3, day 5, hour 9 and minute 7 give
                    ' log_<year>_3_5_9_7.txt. WriteAllText appends, so runs within the same minute
                    ' share one file.
                    strLogFileName = My.Application.Info.DirectoryPath + "\log_" & dateNow.Year & "_" & dateNow.Month & "_" & dateNow.Day & "_" & dateNow.Hour & "_" & dateNow.Minute & ".txt"
                    My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFileList, True)
                    My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFolderList, True)
                Case "ld"
                    ' This log goes into the cleaned folder only after deletion has finished, so
                    ' this run does not remove it.
                    strLogFileName = strParentDir + "\log_" & dateNow.Year & "_" & dateNow.Month & "_" & dateNow.Day & "_" & dateNow.Hour & "_" & dateNow.Minute & ".txt"
                    My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFileList, True)
                    My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFolderList, True)
                Case "lf"
                    Dim booleanAnalizeLogFileDir As Boolean
                    Dim strFI As System.IO.FileInfo
                    Dim logFileDir As String
                    ' The value is treated as a folder unless a dot comes after its last
                    ' backslash. In that case it is used as the log file name itself.
                    booleanAnalizeLogFileDir = AnalizLogFileDir(strLogFileOrDir)
                    If booleanAnalizeLogFileDir = True Then
                        If Not My.Computer.FileSystem.DirectoryExists(strLogFileOrDir) Then
                            My.Computer.FileSystem.CreateDirectory(strLogFileOrDir)
                        End If
                        strLogFileName = strLogFileOrDir + "\log_" & dateNow.Year & "_" & dateNow.Month & "_" & dateNow.Day & "_" & dateNow.Hour & "_" & dateNow.Minute & ".txt"
                        My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFileList, True)
                        My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFolderList, True)
                    Else
                        strLogFileName = strLogFileOrDir
                        ' Only the parent folder is created here; WriteAllText creates the file or
                        ' appends to it.
                        strFI = New System.IO.FileInfo(strLogFileName)
                        logFileDir = strFI.Directory.ToString
                        If Not My.Computer.FileSystem.DirectoryExists(logFileDir) Then
                            My.Computer.FileSystem.CreateDirectory(logFileDir)
                        End If
                        My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFileList, True)
                        My.Computer.FileSystem.WriteAllText(strLogFileName, deleteFolderList, True)
                    End If
            End Select
        ElseIf blVeiwDeletingFiles = True Then 'вывод в консоль сведений о том какие файлы
            ' In preview nothing was deleted, so folders that still hold old files are not listed.
            ' A real run can also remove folders that its file deletion empties.
            Console.WriteLine(vbCrLf + "В случае удаления будут стерты следующие файлы:" + vbCrLf _
            + deleteFileList)
            Console.WriteLine(vbCrLf + "В случае удаления будут удалены следующие каталоги:" + vbCrLf _
            + deleteFolderList)
            Console.WriteLine(vbCrLf + "Внимание!!!! Список удаленных каталогов может измениться" + vbCrLf _
            + "после реального удаление файлов.")
        Else
            Console.WriteLine(vbCrLf + "Удалены следующие файлы:" + vbCrLf + deleteFileList)
            Console.WriteLine(vbCrLf + "Удалены следующие каталоги:" + vbCrLf + deleteFolderList)
        End If

        Return
err1:
        ErrAlize(intErrStatus)
    End Sub

    Public Sub DeleteFilesFromParentDirectory(ByVal strPath As String)
        Dim strFindFile As String 'временная переменная в которую заносится найденный файл
        Dim lngFileAge As Long  'Количество дней за вычетом которых файл удаляется
        Dim dateFile As Date
        Dim dateChange As Date 'переменная в которую записывается дата изменения файла
        Dim dateOpen As Date 'переменная в которую записывается дата открытия файла
        Dim lngChangeAge As Long 'переменная задающая интервал для файлов по дате изменения
        Dim lngOpenAge As Long 'переменная задающая интервал для файлов по дате чтения
        Dim blFileDelete As Boolean = True 'переменная отвечает за то будут удаляться файл или нет

        ' Reset on every call because this routine runs once for each visited folder.
        countFilesInDirectory = 0
        countDirectoryInDirectory = 0

        'В приведенном фрагменте кода вычисляется количество файлов в каталоге
        For Each strFindFile In My.Computer.FileSystem.GetFiles(strPath, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            countFilesInDirectory = countFilesInDirectory + 1
        Next strFindFile

        'проверка на пустоту директории
        If countFilesInDirectory = 0 Then
            Console.WriteLine("Директория " & strPath & " не содержит файлы.")
        Else
            countFilesInDirectory = 0 'обнуление переменной countFilesInDirectory для дальнейших расчетов 

            ' The mask is split on commas into several patterns, so "*.log,*.tmp" finds both kinds
            ' of file.
            For Each strFindFile In My.Computer.FileSystem.GetFiles(strPath, FileIO.SearchOption.SearchTopLevelOnly, strMaskFile.Split(","))
                ' fileInfoObj must be set for the current file before DeleteFile runs, because
                ' DeleteFile reads the Extension from this module field and not from its own
                ' arguments.
                fileInfoObj = My.Computer.FileSystem.GetFileInfo(strFindFile)
                ' Reset for every file so that one file's exclusion does not carry over to the
                ' next.
                blFileDelete = True

                If blDeletingCreate Then
                    dateFile = fileInfoObj.CreationTime
                    ' DateDiff from now to a past date is negative, so negating it gives the days
                    ' elapsed. A file created 40 days ago gives 40, and with -i 30 it qualifies
                    ' because the test is >=.
                    lngFileAge = DateDiff(DateInterval.Day, dateNow, dateFile) * -1
                    'проверки на исключение файлов по дате изменения
                    If blExludeFilesWithChangeDate = True Then
                        dateChange = fileInfoObj.LastWriteTime
                        lngChangeAge = DateDiff(DateInterval.Day, dateNow, dateChange) * -1
                        ' A file written within the -ech interval is kept, measured from now like
                        ' the main age. With -ech 7, a file changed 7 days ago or less stays.
                        If lngChangeAge <= intIntervalChangeFile Then
                            blFileDelete = False
                        End If
                    End If

                    'проверка на исключение файлов по дате чтения
                    If blExludeFilesWithOpenDate = True Then
                        dateOpen = fileInfoObj.LastAccessTime
                        lngOpenAge = DateDiff(DateInterval.Day, dateNow, dateOpen) * -1
                        If lngOpenAge <= intIntervalOpenFile Then
                            blFileDelete = False
                        End If
                    End If


                    ' Only one mode flag can be set by this point, so at most one of these blocks
                    ' runs per file.
                    If lngFileAge >= intInterval And blFileDelete Then
                        DeleteFile(blExludeType, blVeiwDeletingFiles, blDeleteToRecycleBin, strFindFile)
                    End If
                End If
                If blDeletingChange Then
                    dateFile = fileInfoObj.LastWriteTime
                    lngFileAge = DateDiff(DateInterval.Day, dateNow, dateFile) * -1
                    'проверка на исключение файлов по дате чтения
                    If blExludeFilesWithOpenDate = True Then
                        dateOpen = fileInfoObj.LastAccessTime
                        lngOpenAge = DateDiff(DateInterval.Day, dateNow, dateOpen) * -1
                        If lngOpenAge <= intIntervalOpenFile Then
                            blFileDelete = False
                        End If
                    End If
                    If lngFileAge >= intInterval And blFileDelete Then
                        DeleteFile(blExludeType, blVeiwDeletingFiles, blDeleteToRecycleBin, strFindFile)
                    End If
                End If
                If blDeletingOpen Then
                    dateFile = fileInfoObj.LastAccessTime
                    lngFileAge = DateDiff(DateInterval.Day, dateNow, dateFile) * -1
                    ' No extra exclusions apply in -dop mode; Main has already rejected -ech and
                    ' -eop together with it.
                    If lngFileAge >= intInterval Then
                        DeleteFile(blExludeType, blVeiwDeletingFiles, blDeleteToRecycleBin, strFindFile)
                    End If
                End If
            Next
        End If

    End Sub

    Public Sub DeleteFile(ByVal blExludeTypeSub As Boolean, ByVal blVeiwDeletingFilesSub As Boolean, ByVal blDeleteToRecycleBinSub As Boolean, ByVal strFindFileSub As String)
        Dim compRes As Integer
        Dim currentExtension As String

        ' A file that cannot be deleted is reported and left off the list; the run goes on.
        On Error GoTo errDelete
        ' Without -et, any mask other than exactly "*.*" is checked again by extension. With -et
        ' the mask is not rechecked, and only the excluded types filter the file.
        If blExludeTypeSub = False Then
            currentExtension = fileInfoObj.Extension
            If strMaskFile = "*.*" Then
                compRes = 0
            Else
                compRes = ComparisonExtension(strMaskFile, currentExtension)
            End If

            ' 0 means the file's extension matched one of the mask entries.
            If compRes = 0 Then
                If blVeiwDeletingFiles = True Then
                    'если исключаемые типы файлов не заданы то в лог выводятся все файлы подходящие под маску
                    deleteFileList = deleteFileList + strFindFileSub + ";" & vbCrLf
                Else
                    If blDeleteToRecycleBin = False Then
                        ' OnlyErrorDialogs lets a system dialog appear if the deletion fails.
                        FileIO.FileSystem.DeleteFile(strFindFileSub, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                        deleteFileList = deleteFileList + strFindFileSub + ";" & vbCrLf
                    Else
                        FileIO.FileSystem.DeleteFile(strFindFileSub, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                        deleteFileList = deleteFileList + strFindFileSub + ";" & vbCrLf
                    End If
                End If
            End If
        Else 'проверка на не исключение файлов по типу
            currentExtension = fileInfoObj.Extension
            compRes = ComparisonExtension(strExcludeType, currentExtension)
            ' A nonzero result means the extension is not among the excluded types, so the file is
            ' removed or listed.
            If compRes <> 0 Then
                If blVeiwDeletingFiles = True Then
                    deleteFileList = deleteFileList + strFindFileSub + ";" & vbCrLf
                Else
                    If blDeleteToRecycleBin = False Then
                        FileIO.FileSystem.DeleteFile(strFindFileSub, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                        deleteFileList = deleteFileList + strFindFileSub + ";" & vbCrLf
                    Else
                        FileIO.FileSystem.DeleteFile(strFindFileSub, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                        deleteFileList = deleteFileList + strFindFileSub + ";" & vbCrLf
                    End If
                End If
            End If
        End If
        Return
errDelete:
        Console.WriteLine("Ошибка. Файл " & strFindFileSub & " не удален: " & Err.Description)
    End Sub    'удаление файла в зависимости от переметров отвечающих за то, будут ли удаляться все файлы или только файлы
    'с не исключаемой маский(файлы подходящие под маску при этом не исключаемой маской
    Function ComparisonExtension(ByVal strExtentions As String, ByVal strCurrentExtension As String)
        'Новая функция сравнения расширений, в предыдущей функции в зависимости от порядка
        'следования расширений в параметрах возможны ошибки
        Dim intMaskNumber As Integer 'переменная в которой хранится число масок
        Dim intChar As Integer 'переменная в которой хранится символ с которого
        'удаляется строка(начало удаляемой строки это начиная с указанного индекса и до конца)
        Dim intCompareResult As Integer 'переменная в которой хранится результат сравнения текущей строки
        Dim strCurrentArr() As String 'в этот массив сохраняются все маски
        Dim intI As Integer

        ' The result is 0 when the extension matches any entry; otherwise it is the nonzero result
        ' of the last comparison, so callers test only for 0. Split always yields at least one
        ' entry.
        strCurrentArr = strExtentions.Split(",")
        intMaskNumber = strCurrentArr.Length
        'приведенный ниже фрагмент кода отсекает лишние символы в названии маски
        'начиная с точки
        For intI = 0 To intMaskNumber - 1
            ' Each entry is cut to start at its first dot: "*.log" becomes ".log" and "a.tar.gz"
            ' becomes ".tar.gz". An entry with no dot is taken as the extension itself: "log"
            ' becomes ".log" and "*" becomes ".*".
            intChar = strCurrentArr(intI).IndexOf(".")
            If intChar = -1 Then strCurrentArr(intI) = "." & strCurrentArr(intI) : intChar = 0
            strCurrentArr(intI) = strCurrentArr(intI).Substring(intChar)
        Next
        'в приведенном ниже фрагменте кода анализируется полученный массив с расширениями
        'и сравнивают с расширением файла
        For intI = 0 To intMaskNumber - 1
            If strCurrentArr(intI) = ".*" Then
                intCompareResult = 0
            Else
                ' The comparison ignores case, so ".LOG" matches ".log". ".*" matches every extension.
                intCompareResult = String.Compare(strCurrentArr(intI), strCurrentExtension, True)
            End If

            If intCompareResult = 0 Then
                Exit For
            End If
        Next

        Return intCompareResult
    End Function

    ''' <summary>
    ''' Returns True when any comma-separated entry equals the path, ignoring case and a trailing
    ''' backslash. Entries must be full paths, as GetDirectoryInfo(...).FullName produces.
    ''' </summary>
    Function ComparisonDirectory(ByVal strExludeDirectory As String, ByVal strCurrentDirectory As String)
        'в приведенной ниже функции сравнивается имя текущей директории с именами
        'директорий перечисленных в переменной strExludeDirectory
        Dim intCompDir As Integer
        Dim blCompFull As Boolean = False
        Dim strCompDirArr() As String 'в этот массив сохраняются все директории
        Dim intI As Integer

        strCompDirArr = strExludeDirectory.Split(",")
        intCompDir = strCompDirArr.Length

        For intI = 0 To intCompDir - 1
            If String.Compare(strCompDirArr(intI).TrimEnd("\"c), strCurrentDirectory.TrimEnd("\"c), True) = 0 Then
                blCompFull = True

            End If
        Next
        Return blCompFull
    End Function

    'удаление файлов в каталоге
    Public Sub DeleteFilesFromSubDirectory(ByVal strPath As String)
        Dim strFindFolder As String 'временная переменная в которую заносится найденный каталог
        Dim strFindFolder2 As String 'временная переменная в которую заносится найденный каталог
        Dim resComparison As Boolean
        ' An excluded folder is skipped together with its whole subtree. Only subfolders are
        ' visited here; the caller handles the files of the start folder.
        If blExludeDirectory = False Then

            'в приведенном ниже цикле последоватеьно проверяются все элементы текущего каталога
            For Each strFindFolder In My.Computer.FileSystem.GetDirectories(strPath)
                strFindFolder2 = My.Computer.FileSystem.GetDirectoryInfo(strFindFolder).FullName
                'определяем в подкаталоге директории
                DeleteFilesFromParentDirectory(strFindFolder2)
                DeleteFilesFromSubDirectory(strFindFolder2)
            Next strFindFolder
        Else
            For Each strFindFolder In My.Computer.FileSystem.GetDirectories(strPath)
                strFindFolder2 = My.Computer.FileSystem.GetDirectoryInfo(strFindFolder).FullName
                resComparison = ComparisonDirectory(strExludeDirectory, strFindFolder2)
                If resComparison = False Then
                    DeleteFilesFromParentDirectory(strFindFolder2)
                    DeleteFilesFromSubDirectory(strFindFolder2)
                End If

            Next strFindFolder
        End If
    End Sub

    Public Sub DeleteFoldersFromParentDirectory(ByVal strPath As String)
        Dim strFindFolder As String 'временная переменная в которую заносится найденный каталог
        Dim strFindFile As String 'временная переменная в которую заносится найденный файл

        ' These counters are module fields shared with file deletion. Resetting them here keeps
        ' each count to this one folder, and the recursive calls finish before this routine reads
        ' them.
        countDirectoryInDirectory = 0
        countFilesInDirectory = 0
        ' A folder that cannot be deleted is reported and left off the list; the run goes on.
        On Error GoTo errDelete

        'В приведенном фрагменте кода вычисляется количество подкаталогов в указанном каталоге
        For Each strFindFolder In My.Computer.FileSystem.GetDirectories(strPath)
            countDirectoryInDirectory = countDirectoryInDirectory + 1
        Next strFindFolder

        'в приведенном фрагменте кода вычисляется количество файлов в указанном каталоге
        For Each strFindFile In My.Computer.FileSystem.GetFiles(strPath, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            countFilesInDirectory = countFilesInDirectory + 1
        Next strFindFile

        If countDirectoryInDirectory = 0 And countFilesInDirectory = 0 Then
            Console.WriteLine("Директория " & strPath & " пуста и будет удалена.")
            If blVeiwDeletingFiles = True Then
                deleteFolderList = deleteFolderList + strPath + ";" & vbCrLf
            Else
                If blDeleteToRecycleBin = True Then
                    My.Computer.FileSystem.DeleteDirectory(strPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Else
                    ' If anything appears in the folder between the count and this call, the
                    ' folder is reported at errDelete and kept.
                    My.Computer.FileSystem.DeleteDirectory(strPath, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
                End If
                deleteFolderList = deleteFolderList + strPath + ";" & vbCrLf
            End If
        End If

        Return
errDelete:
        Console.WriteLine("Ошибка. Каталог " & strPath & " не удален: " & Err.Description)
    End Sub

    Public Sub DeleteFoldersFromSubDirectory(ByVal strPath As String)
        Dim strFindFolder As String 'временная переменная в которую заносится найденный каталог
        Dim strFindFolder2 As String
        Dim resComparison As Boolean
        If blExludeDirectory = False Then
            For Each strFindFolder In My.Computer.FileSystem.GetDirectories(strPath)
                strFindFolder2 = My.Computer.FileSystem.GetDirectoryInfo(strFindFolder).FullName
                'определяем в подкаталоге директории
                DeleteFoldersFromSubDirectory(strFindFolder2)
                DeleteFoldersFromParentDirectory(strFindFolder2)
            Next strFindFolder
        Else
            For Each strFindFolder In My.Computer.FileSystem.GetDirectories(strPath)
                strFindFolder2 = My.Computer.FileSystem.GetDirectoryInfo(strFindFolder).FullName
                resComparison = ComparisonDirectory(strExludeDirectory, strFindFolder2)
                If resComparison = False Then
                    DeleteFoldersFromSubDirectory(strFindFolder2)
                    DeleteFoldersFromParentDirectory(strFindFolder2)
                End If
            Next strFindFolder
        End If
    End Sub

    ''' <summary>
    ''' Codes 1 to 11 match the checks in Main. 0 is reported when an error occurs before any code
    ''' has been set.
    ''' </summary>
    Public Sub ErrAlize(ByVal errStatus As Integer)

        Select Case errStatus
            Case 0
                Console.WriteLine("Ошибка. Неопознаная ошибка.")
            Case 1
                Console.WriteLine("Ошибка. Введены ошибочные параметры. Для подсказки введите -h.")
            Case 2
                Console.WriteLine("Ошибка. Неправильно заданы параметры. Для подсказки введите -h.")
                Return
            Case 3
                Console.WriteLine("Ошибка. Указано несколько режимов работы программы." & vbLf & vbCr & _
                                  "        Укажите только один режим(-dcr|-dch|-dop).")
                Return
            Case 4
                Console.WriteLine("Ошибка. Указано несколько режимов логирования." & vbLf & vbCr & _
                                                 "        Укажите только один режим (-l|-ld|-lf).")
                Return
            Case 5
                Console.WriteLine("Ошибка. Синтаксическая ошибка в наименовании каталога, возможно Вы указали неверное сочетание символов \ и "" в конце пути.")
                Return
            Case 6
                Console.WriteLine("Ошибка. Список исключенных директорий содержит корневой каталог с удаляемыми объектами. Удалите указанный каталог из списка в параметре -ed.")
                Return
            Case 7
                Console.WriteLine("Ошибка: Неразрешенное использование параметра –ech с режимом –dch.")
                Return
            Case 8
                Console.WriteLine("Ошибка: Неразрешенное использование параметра –ech с режимом –dop.")
                Return
            Case 9
                Console.WriteLine("Ошибка: Неразрешенное использование параметра –eop с режимом –dop.")
                Return
            Case 10
                Console.WriteLine("Ошибка: Заданы не все обязательные параметры. Для подсказки введите -h.")
                Return
            Case 11
                Console.WriteLine("Ошибка: Не задан режим работы программы. Для подсказки введите -h.")
                Return
            Case Else
                Return
        End Select
        Return
    End Sub

    ''' <summary>
    ''' The last '.' or '\' in the string decides the result. "C:\logs" and "C:\a.b\logs" give True
    ''' (folder), "C:\logs\run.txt" gives False (file), and a string with neither gives True.
    ''' </summary>
    Public Function AnalizLogFileDir(ByVal strLogFileDirFunc As String)
        Dim intI As Integer
        Dim intCountChar As Integer
        Dim charLogFileDir() As Char
        Dim blAnalizeLogFileDirFunc As Boolean = True
        charLogFileDir = strLogFileDirFunc.ToCharArray
        intCountChar = charLogFileDir.Length
        For intI = 0 To intCountChar - 1
            Select Case CStr(charLogFileDir(intI))
                Case "."
                    blAnalizeLogFileDirFunc = False
                Case "\"
                    blAnalizeLogFileDirFunc = True
            End Select
        Next
        Return blAnalizeLogFileDirFunc
    End Function

    ''' <summary>
    ''' Any double quote makes the value invalid and leads to error 5. Under Windows command-line
    ''' rules a quoted path ending in a backslash, such as "C:\dir\", arrives as C:\dir" because \"
    ''' escapes the quote.
    ''' </summary>
    Public Function AnalizInputParams(ByVal strInputParamsFunc As String)
        Dim intI As Integer
        Dim intCountChar As Integer
        Dim charInputParamsFunc() As Char
        Dim blAnalizeInputParamsFunc As Boolean = True

        'анализ осуществляется на наличие в строке символа "
        charInputParamsFunc = strInputParamsFunc.ToCharArray
        intCountChar = charInputParamsFunc.Length
        For intI = 0 To intCountChar - 1
            Select Case CStr(charInputParamsFunc(intI))
                Case """"
                    blAnalizeInputParamsFunc = False
                    Return blAnalizeInputParamsFunc
            End Select
        Next
        Return blAnalizeInputParamsFunc
    End Function

    Public Function GetWindowsVersion()
        Dim strVersion As String
        ' Left takes the first three characters, so "6.1.7601.65536" gives "6.1".
        Dim strOsVersion As String = System.Environment.OSVersion.Version.ToString
        strVersion = Left(strOsVersion, 3)
        Return strVersion
    End Function

    Public Function AnalizeModeParams(ByVal intDeletingModeFunc As Integer, ByVal blParamExFilesChangeDate As Boolean, ByVal blParamExFilesOpenDate As Boolean)

        'в приведенной ниже функции проверяются параметры задающие режим работы программы
        'при наличии двух параметров из этих параметров возвращается переменная countParamsMode
        Dim countParamsMode As Integer = 0

        ' Each later check overrides the earlier ones, so -dop with both -ech and -eop returns 3.
        ' A result of 0 means no clash.
        If intDeletingModeFunc = 2 And blParamExFilesChangeDate = True Then
            countParamsMode = 1
        End If
        If intDeletingModeFunc = 3 And blParamExFilesChangeDate = True Then
            countParamsMode = 2
        End If
        If intDeletingModeFunc = 3 And blParamExFilesOpenDate = True Then
            countParamsMode = 3
        End If

        Return countParamsMode
    End Function

    Public Sub HelpProgramm()
        Console.WriteLine(vbLf + vbCr)
        Console.WriteLine("Программа предназначена для удаления старых файлов")
        Console.WriteLine(vbLf + vbCr)
        Console.WriteLine("Страничка программы в Интернете: www.cleanup-tool.example")
        Console.WriteLine(vbLf + vbCr)
        Console.WriteLine("Синтаксис команды:" & vbLf + vbCr + "DeleteOldFiles [-dcr|-dch|-dop] -p path -i interval -m mask [-l][-ld][-lf path|file|-r|-rd][-d][-v][-ed dir][-et type][-ech][-eop]")
        Console.WriteLine(vbLf + vbCr)
        Console.WriteLine("Устаревший синтаксис команды:" & vbLf + vbCr + "DeleteOldFiles [-dcr|-dch|-dop] -p path -i interval -t type [-l][-ld][-lf path|file|-r|-rd][-d][-v][-ed dir][-et type][-ech][-eop]")
        Console.WriteLine(vbLf + vbCr)

        Console.WriteLine(vbTab + "-dcr|-dch|-dop" + vbTab + "Режимы работы программы. При использовании режима -dcr" & vbLf + vbCr + _
        vbTab + vbTab + vbTab + "удаляются файлы старше указанной даты создания, при" & vbLf + vbCr + _
        vbTab + vbTab + vbTab + "использовании режима -dch удаляются файлы старше " & vbLf + vbCr + _
        vbTab + vbTab + vbTab + "указанной даты изменения, при использовании режима -dop" & vbLf + vbCr + _
        vbTab + vbTab + vbTab + "удаляются файлы старше указанной даты открытия." & vbLf + vbCr & _
        vbTab + "path" + vbTab + vbTab + "Каталог содержащий удаляемые файлы." & vbLf + vbCr & _
        vbTab + "interval" + vbTab + "Разница в днях между текущей датой и датой" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "создания|чтения|открытия, файлы с разницей дат больше" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "указанного значения будут удалены." & vbLf + vbCr & _
        vbTab + "-m mask" + vbTab + vbTab + "Маска удаляемых файлов, для использования" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "нескольких масок применяется разделитель ','. " & vbLf + vbCr & _
        vbTab + "-t type" + vbTab + vbTab + "Тоже самое, что и -m mask, парметр оставлен" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "для совместимости с предыдущими версиями программы." & vbLf + vbCr & _
        vbTab + "-l" + vbTab + vbTab + "Логирование удаленных файлов, Log файл создается" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "в директории программы, по умолчанию не логируется." & vbLf + vbCr & _
        vbTab + "-ld" + vbTab + vbTab + "Логирование удаленных файлов, Log файл создается" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "в директории содержащей удаляемые файлы," & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "по умолчанию не логируется." & vbLf + vbCr & _
        vbTab + "-lf path|file" + vbTab + "Логирование удаленных файлов, Log файл пишется в" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "файл, который автоматически создается в директории" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "указанной в параметре path, либо в файл указанный" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "в параметре file, по умолчанию не логируется." & vbLf + vbCr & _
        vbTab + "-r" + vbTab + vbTab + "Удаление файлов в поддректориях, по умолчанию" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "файлы удаляются только из указанного каталога" & vbLf + vbCr & _
        vbTab + "-d" + vbTab + vbTab + "Удаление пустых подкаталогов, по умолчанию" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "пустые папки не удаляются" & vbLf + vbCr & _
        vbTab + "-rb" + vbTab + vbTab + "Удаление файлов с использованием корзины, по умолчанию" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "файлы удаляются без использования корзины." & vbLf + vbCr & _
        vbTab + "-v" + vbTab + vbTab + "Просмотр удаляемых файлов без их удаления, по умолчанию" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "параметр не задан." & vbLf + vbCr & _
        vbTab + "-et type" + vbTab + "Исключенные типы файлов - файлы с расширениями" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "в параметре type не будут удалены, для использования" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "нескольких масок применяется разделитель ',', по " & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "умолчанию параметр не задан." & vbLf + vbCr & _
        vbTab + "-ed dir" + vbTab + vbTab + "Исключенные директории - файлы и папки расположенные в" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "каталогах перичсленных в параметре dir  не будут уда-" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "лены, для исключения нескольких каталогов применяется" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "разделитель ',', по умолчанию параметр не задан." & vbLf + vbCr & _
        vbTab + "-ech interval" + vbTab + "Исключение файлов по дате изменения - файлы у которых" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "разность между датами создания и  изменения меньше" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "указанного значения в переменной interval, не будут" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "удалены. Используется только в режиме -dcr. По" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "умолчанию параметр не задан. " & vbLf + vbCr & _
        vbTab + "-eop interval" + vbTab + "Исключение файлов по дате открытия - файлы у которых" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "разность между датами создания и  открытия меньше" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "указанного значения в переменной interval, не будут" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "удалены. Используется в режимах -dcr, -dch. По" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "умолчанию параметр не задан. " & vbLf + vbCr & vbLf + vbCr & _
        vbTab + "Внимание !!!" + vbTab + "При использовании режима -dop или параметра -eop в" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "операционных системах Windows 7 и Windows server 2008R2" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "необходимо учесть, что в этих ОС по умолчанию отключен" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "режим изменениядаты чтения файлов, в связи с чем" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "результаты удаления файлов в этих режимах могут" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "отличаться от желаемого результата. За более" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "подробной информацией обращайтесь к интерактивной" & vbLf + vbCr _
        + vbTab + vbTab + vbTab + "справке." & vbLf + vbCr)
        Console.WriteLine(vbLf + vbCr)

    End Sub

    Public Sub AboutProgramm()
        Console.WriteLine(vbLf + vbCr)
        Console.WriteLine("DeleteOldFiles v 3.5.0  Copyright (c) 2010-2012 Иван Петров")
        Console.WriteLine(vbLf + vbCr)
    End Sub

End Module
