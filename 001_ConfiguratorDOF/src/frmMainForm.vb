Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Main form that collects the utility's settings, builds its command lines and saves or runs them
''' as a batch file.
''' </summary>
Public Class frmMainForm


    ''' <summary>
    ''' A new dialog is created for every folder choice, so each browse starts from My Computer.
    ''' </summary>
    Private fldFolderBrowserDialog As FolderBrowserDialog

    ' параметр определяющий режим программы 
    Private intRezhimDF As Integer
    ' Тип лога 0-в папке с программой 
    '          1-в папке с удаляемыми файлами
    '          2-в указанной папке
    Private intLogType As Integer
    ' Интервал  относительно которого выбираются удаляемые файлы
    Private strInterval As String
    ' Интервал относительно которого выбираются удаляемые файлы по дате изменения
    Private strIntervalChangeDate As String
    ' Интервал относительно которого выбираются удаляемые файлы по дате открытия
    Private strIntervalOpenDate As String
    ' Маска скрипта
    Private strMaskDF As String
    ' Расширения исключенных файлов
    Private strExcludeTypeFiles As String
    ' Переменная выставляющая вкл/выкл моста на bat лога
    Private blEnableLog As Boolean
    ' Переменная выставляющая вкл/выкл моста на удаления файлов в указанных подкаталогах
    Private blDeleteFilesInSubDirectory As Boolean
    ' Переменная выставляющая вкл/выкл моста на удаления пустых папок
    Private blDeleteEmtyDirectory As Boolean
    ' Переменная выставляющая вкл/выкл моста на удаления файлов  в корзину
    Private blDeleteFilesInRecycleBin As Boolean
    ' Переменная выставляющая вкл/выкл моста на показать список удаляемых файлов
    Private blShowDeleteFiles As Boolean
    ' Переменная выставляющая вкл/выкл моста на исключения типов удаляемых файлов
    Private blExludeTypeFiles As Boolean
    ' Переменная выставляющая вкл/выкл моста на исключения Директорий из области удаления 
    Private blExludeDirectory As Boolean
    ' Переменная выставляющая вкл/выкл моста на исключения файлов с дата изменений которых меньше интервала
    Private blExludeFileByChangeDate As Boolean
    ' Переменная выставляющая вкл/выкл моста на исключения файлов с дата открытия которых меньше интервала
    Private blExludeFileByOpenDate As Boolean
    ' Help к программе
    Private DOFhelpProvider As HelpProvider

    Private Sub frmMainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mode 0 matches the designer, where the creation-date button starts checked.
        intRezhimDF = 0
        ' ВКЛЮЧЕНИЕ  ЛОГИРОВАНИЯ должно выбираться пользоваелем вручную 
        intLogType = -1
        '  Время интервал проверки файлов по умолчанию 100 тысяч секунд
        strInterval = 100000
        '  Время интервал проверки файлов по дата изменения по умолчанию 0
        strIntervalChangeDate = 0

        '  Время интервал проверки файлов по дата открытия 0
        strIntervalOpenDate = 0
        '  Значение маски по умолчанию 
        strMaskDF = ""
        ' ВКЛЮЧЕНИЕ  ЛОГИРОВАНИЯ должно выбираться пользоваелем вручную 
        blEnableLog = False
        ' Значение  Удалять файлы в подкаталогах по умолчанию
        blDeleteFilesInSubDirectory = False
        ' Кнопка добавить каталоги для исключения файлов из удаляемых неактивна в начале работы программы 
        btnAddButton.Enabled = False
        ' Значение исключать файлы по дате изменения   в начале работы программы выключенно.
        blExludeFileByChangeDate = False
        ' Значение исключать файлы по дате открытия   в начале работы программы выключенно.
        blExludeFileByOpenDate = False

        ' Execute stays off until the command field has text; the field's TextChanged handler
        ' turns it on.
        btnExecuteCommands.Enabled = False
        ' On first run for this user, ShowAttentionForm is written as "0" so that the Windows 7
        ' notice is shown. Registry.SetValue creates the key if it is still absent.
        If (Registry.CurrentUser.OpenSubKey("SOFTWARE\\DeleteOldFiles\\") Is Nothing) Then
            Registry.CurrentUser.CreateSubKey("SOFTWARE\DeleteOldFiles\").Close()
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\", "ShowAttentionForm", "0")
        End If
        ' Задаем  tab index главной формы 
        gbMainParams.TabIndex = 0
        ' TabIndex orders controls only within their own parent. These numbers set the order
        ' inside each group box and override the designer's values.
        txtProgramFolder.TabIndex = 1
        btnInputFolderProgram.TabIndex = 2
        gbRezhim.TabIndex = 3
        rbByDateCreate.TabIndex = 4
        rbByDateChange.TabIndex = 5
        rbByDateOpen.TabIndex = 6
        txtDFFoldrer.TabIndex = 7
        btnInputFolderDF.TabIndex = 8
        txtMaskDF.TabIndex = 9
        mtbIntervalDF.TabIndex = 10
        gbLogParams.TabIndex = 11
        cbEnableLog.TabIndex = 12
        rbLogInProgramFolder.TabIndex = 13
        rbLogInDeleteFilesFolder.TabIndex = 14
        rbLogInInputFolder.TabIndex = 15
        txtLogFolder.TabIndex = 16
        gbAddParams.TabIndex = 17
        cbRecursiveDeleteFiles.TabIndex = 18
        cbDeleteFolders.TabIndex = 19
        cbDeleteInRecycleBin.TabIndex = 20
        cbShowDeleteFiles.TabIndex = 21
        cbExcludeTypeFiles.TabIndex = 22
        txtExcludeTypeFiles.TabIndex = 23
        cbExcludeDirectory.TabIndex = 24
        txtExcludeDirectory.TabIndex = 25
        btnAddButton.TabIndex = 26
        gbExcludeByDate.TabIndex = 27
        cbExludeFileByChangeDate.TabIndex = 28
        mtbIntervalChF.TabIndex = 29
        cbExcludeFileByOpenDate.TabIndex = 30
        mtbIntervalOF.TabIndex = 31
        txtExpressionDF.TabIndex = 32
        btnCreateExpression.TabIndex = 33
        btnAddExpression.TabIndex = 34
        btnCleanCommands.TabIndex = 35
        btnExecuteCommands.TabIndex = 36
        btnCreateBatFile.TabIndex = 37
        btnExit.TabIndex = 38
    End Sub

    ''' <summary>
    ''' The log radio buttons' Enabled state stands in for the checkbox state here. Turning logging
    ''' on always resets the choice to the program folder (type 0), which also sets intLogType
    ''' through that button's handler.
    ''' </summary>
    Private Sub cbEnableLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEnableLog.CheckedChanged
        If rbLogInDeleteFilesFolder.Enabled = False And rbLogInProgramFolder.Enabled = False And rbLogInDeleteFilesFolder.Enabled = False _
         Then
            ' Если все радиокнопки диактивированы то проверяем чекбокс по включению логирования. Если вкл. то отбражаем все Radiobutton подменю
            ' устанавливаем значение Лог файла в следующей папки по умолчанию 
            rbLogInDeleteFilesFolder.Enabled = True
            rbLogInProgramFolder.Enabled = True
            rbLogInInputFolder.Enabled = True
            ' ВКЛЮЧЕНИЕ  ЛОГИРОВАНИЯ 
            blEnableLog = True
            'PAРАМЕТР ОТВЕЧАЮЩИЙ ЗА ПОЛНОЕ ЛОГИРОВАНИЕ ОПЕРАЦИИ УДАЛЕНИЕ
            rbLogInProgramFolder.Checked = True
        Else
            ' Выключаем поля для ввода папок удаления и пути к лог-файлу
            rbLogInDeleteFilesFolder.Enabled = False
            rbLogInProgramFolder.Enabled = False
            rbLogInInputFolder.Enabled = False
            ' ВЫКЛЮЧЕНИЕ  ЛОГИРОВАНИЯ 
            blEnableLog = False
            txtLogFolder.Enabled = False

        End If
    End Sub

    ' Описание кнопки ввода пути к удаляемым файлам
    Private Sub btnInputPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputFolderDF.Click
        ' Cancelling leaves the target folder text unchanged.
        fldFolderBrowserDialog = New FolderBrowserDialog
        ' Устанавливаем начальный путь Mycoputer
        fldFolderBrowserDialog.RootFolder = Environment.SpecialFolder.MyComputer
        If fldFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            ' Если команда была отменена
            Exit Sub
        End If
        ' В строку заносим путь к удаляемым файлам
        txtDFFoldrer.Text = fldFolderBrowserDialog.SelectedPath
    End Sub

    ' Описание кнопки выбора папки для лог-файла
    Private Sub btnInputLogFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLogFolder.Click
        fldFolderBrowserDialog = New FolderBrowserDialog
        ' Устанавливаем начальный путь Mycoputer
        fldFolderBrowserDialog.RootFolder = Environment.SpecialFolder.MyComputer
        If fldFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            ' Если команда была отменена
            Exit Sub
        End If
        ' В строку заносим путь к папке лога
        txtLogFolder.Text = fldFolderBrowserDialog.SelectedPath

    End Sub

    ' RadioButton определяет запись лога в указанную папку
    Private Sub rbLogInInputFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLogInInputFolder.CheckedChanged
        txtLogFolder.Enabled = True
        btnInputLogFolder.Enabled = True
        ' Присуждаем переменной интлог выствление лога в указанную папку
        intLogType = 2
    End Sub

    ' RadioButton определяет запись лога в папку с программой
    Private Sub rbLogInProgramFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLogInProgramFolder.CheckedChanged
        If txtLogFolder.Enabled And btnInputLogFolder.Enabled Then
            txtLogFolder.Enabled = False
            btnInputLogFolder.Enabled = False
        End If
        intLogType = 0
    End Sub

    ' RadioButton определяет запись лога в папку с удаляемыми файлами

    Private Sub rbLogInDeleteFilesFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLogInDeleteFilesFolder.CheckedChanged
        If txtLogFolder.Enabled And btnInputLogFolder.Enabled Then
            txtLogFolder.Enabled = False
            btnInputLogFolder.Enabled = False
        End If
        intLogType = 1
    End Sub

    ' CheckBox определяет Проверка исключаем указанные типы файлов из обработки удаляемых) 

    Private Sub cbExcludeTypeFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExcludeTypeFiles.CheckedChanged
        ' This toggles on the text field's Enabled state, not on Checked. The two stay in step
        ' only because the field starts disabled in the designer and only this handler changes it.
        If txtExcludeTypeFiles.Enabled = False Then
            txtExcludeTypeFiles.Enabled = True
            ' ВКЛЮЧЕНИЕ Исключения типов удаляемых файлов
            blExludeTypeFiles = True
        Else
            txtExcludeTypeFiles.Enabled = False
            blExludeTypeFiles = False
        End If
    End Sub

    Private Sub btnInputFolderProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputFolderProgram.Click
        ' вставляем диалог  выбора папки
        fldFolderBrowserDialog = New FolderBrowserDialog
        ' Устанавливаем начальный путь Mycoputer
        fldFolderBrowserDialog.RootFolder = Environment.SpecialFolder.MyComputer
        If fldFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            ' Если команда была отменена
            Exit Sub
        End If

        txtProgramFolder.Text = fldFolderBrowserDialog.SelectedPath

    End Sub

    Private Sub txtProgramFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProgramFolder.TextChanged

    End Sub

    Private Sub rbByDateCreate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbByDateCreate.CheckedChanged
        ' Creation mode (0, -dcr) allows both exclusions. The flags are rebuilt from the
        ' checkboxes because the other modes clear them without unchecking the boxes.
        intRezhimDF = 0
        cbExludeFileByChangeDate.Enabled = True
        cbExcludeFileByOpenDate.Enabled = True
        If cbExludeFileByChangeDate.Checked Then
            mtbIntervalChF.Enabled = True
            blExludeFileByChangeDate = True
        Else
            mtbIntervalChF.Enabled = False
            blExludeFileByChangeDate = False
        End If
        If cbExcludeFileByOpenDate.Checked Then
            mtbIntervalOF.Enabled = True
            blExludeFileByOpenDate = True
        Else
            mtbIntervalOF.Enabled = False
            blExludeFileByOpenDate = False
        End If

    End Sub
    ' RadioButton режим удаления по дате изменения
    Private Sub rbByDateChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbByDateChange.CheckedChanged
        ' Change-date mode (1, -dch) makes the change-date exclusion meaningless, so that
        ' exclusion is disabled and its flag cleared. The open-date exclusion stays available.
        intRezhimDF = 1
        cbExludeFileByChangeDate.Enabled = False
        mtbIntervalChF.Enabled = False
        cbExcludeFileByOpenDate.Enabled = True


        If cbExcludeFileByOpenDate.Checked Then
            mtbIntervalOF.Enabled = True
            blExludeFileByOpenDate = True
        Else
            mtbIntervalOF.Enabled = False
            blExludeFileByOpenDate = False
        End If
        blExludeFileByChangeDate = False

    End Sub
    ' RadioButton режим удаления по дате открытия
    Private Sub rbByDateOpen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbByDateOpen.CheckedChanged
        If rbByDateOpen.Checked Then
            ' В переменной strVersion будет текущая версия операционной системы
            Dim strCheckAttentionForm As String
            Dim strVersion As String
            ' The first three characters of the OS version select major.minor, so 6.1.7601 gives
            ' "6.1", which is Windows 7. Versions like 10.0 give "10.", which never matches.
            strVersion = Microsoft.VisualBasic.Left(System.Environment.OSVersion.Version.ToString(), 3)
            ' Проверка на операционную систему если это Windows 7 то проверяем  ключ Registry HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\ShowAttentionForm
            If strVersion = "6.1" Then
                ' A missing value yields "default" and a missing key yields Nothing. Neither
                ' equals "0", so the notice form appears only when the value is exactly "0".
                strCheckAttentionForm = CStr(Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\", "ShowAttentionForm", "default"))
                If strCheckAttentionForm = "0" Then
                    ' Показать  форму с информацией о функционале windows 7 
                    frmAttentionForm.Show()
                End If
            End If
        End If
        ' This runs on uncheck as well as check, and it sets the mode unconditionally. The final
        ' intRezhimDF is right only if the newly checked mode button's handler runs after the one
        ' being cleared. Open-date mode (2, -dop) turns off both date exclusions.
        intRezhimDF = 2
        cbExludeFileByChangeDate.Enabled = False
        cbExcludeFileByOpenDate.Enabled = False
        mtbIntervalChF.Enabled = False
        mtbIntervalOF.Enabled = False
        blExludeFileByChangeDate = False
        blExludeFileByOpenDate = False
    End Sub
    Private Sub btnCreateExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateExpression.Click
        ' Создание выражения для удаляющей старые файлы 
        ' An empty result still replaces the field, so a failed validation also clears commands
        ' built earlier.
        txtExpressionDF.Text = CreateDeleteOldFileString()
        If txtExpressionDF.Text <> "" Then
            ' Вкл. кнопки добавления команды , очистки командной строки  запуска процессов
            btnCreateBatFile.Enabled = True
            btnAddExpression.Enabled = True
            btnCleanCommands.Enabled = True
            btnExecuteCommands.Enabled = True
        End If
    End Sub

  

    ' CheckBox  удаления файлов в подкаталогах при выполнении DeleteOldFiles.
    Private Sub cbRecursiveDeleteFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRecursiveDeleteFiles.CheckedChanged
        ' В переменную присваиваем выбор пользователя  удалять ли файлы в подкаталогах
        If cbRecursiveDeleteFiles.Checked Then
            blDeleteFilesInSubDirectory = True
        Else
            blDeleteFilesInSubDirectory = False
        End If
    End Sub

    ' CheckBox  удаления пустых директорий при выполнении DeleteOldFiles.
    Private Sub cbDeleteFolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDeleteFolders.CheckedChanged
        ' Присуждаем переменной blDeleteEmtyDirectory выбор пользователя  удалять ли пустые директории
        If cbDeleteFolders.Checked Then
            blDeleteEmtyDirectory = True
        Else
            blDeleteEmtyDirectory = False
        End If
    End Sub

  
    ' CheckBox  удаления файлов в корзину  при выполнении DeleteOldFiles.
    Private Sub cbDeleteInRecycleBin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDeleteInRecycleBin.CheckedChanged
        ' Присуждаем переменной blDeleteFilesInRecycleBin выбор пользователя  удалять ли файлы в корзину
        If cbDeleteInRecycleBin.Checked Then
            blDeleteFilesInRecycleBin = True
        Else
            blDeleteFilesInRecycleBin = False
        End If
    End Sub

    ' CheckBox  определяет - показывать или нет список удаляемых файлов при выполнении 
    Private Sub cbShowDeleteFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShowDeleteFiles.CheckedChanged
        ' Присуждаем переменной blShowDeleteFiles выбор пользователя  показывать ли удаляемые файлы при выполнении 
        If cbShowDeleteFiles.Checked Then
            blShowDeleteFiles = True
        Else
            blShowDeleteFiles = False
        End If
    End Sub

    ' Описание кнопки выхода
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Application.Exit closes every open form, including the notice and about windows.
        Application.Exit()
    End Sub
    
    ' Описание кнопки добавления команд перед записью их в bat-файл 
    Private Sub btnAddExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddExpression.Click
        Dim strExpressionBuffer As String
        Dim strNewExpression As String = CreateDeleteOldFileString()
        ' записываем предыдущие команды в переменную
        strExpressionBuffer = txtExpressionDF.Text
        ' Добавляем новую команду через пустую строку
        strExpressionBuffer = strExpressionBuffer + vbNewLine + vbNewLine & strNewExpression
        ' The buffer is written back only when a command was produced, so a failed validation
        ' keeps the existing commands.
        If strNewExpression <> "" Then
            txtExpressionDF.Text = strExpressionBuffer
        End If
    End Sub

    Private Sub mnuiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiExit.Click
        Application.Exit()
    End Sub
    Private Sub mnuiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiAbout.Click
        frmAboutForm.Show()
    End Sub

    ' Считывание значения измененного поля команд удаления и формирование команд
    Private Sub txtExpressionDF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpressionDF.TextChanged
        ' The buttons follow the field's content, including text typed or cleared by hand. Any
        ' non-empty text can therefore be saved or executed.
        If txtExpressionDF.Text = "" Then
            btnCreateBatFile.Enabled = False
            btnAddExpression.Enabled = False
            btnCleanCommands.Enabled = False
            btnExecuteCommands.Enabled = False
        Else
            btnCreateBatFile.Enabled = True
            btnAddExpression.Enabled = True
            btnCleanCommands.Enabled = True
            btnExecuteCommands.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' The saved batch file switches the console to code page 1251 before the commands and back to
    ''' 866 after them. The file is also written in Windows-1251, so non-ASCII paths read by cmd
    ''' match the bytes on disk.
    ''' </summary>
    Private Sub btnCreateBatFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateBatFile.Click
        ' Строка замены кодовой страницы на Windows-1251
        Dim chcpEx As String = "chcp 1251"
        ' Строка замены кодовой страницы на 866
        Dim chcpEx1 As String = "chcp 866"
        ' Собираем строку запущенных процессов
        Dim strCommand As String = chcpEx + vbNewLine + txtExpressionDF.Text + vbNewLine + chcpEx1

        Dim strPath As String
        Dim objWriter As IO.StreamWriter

        ' The user must choose the file name. Declining the dialog writes nothing.
        sfdSaveFileDialog = New SaveFileDialog
        sfdSaveFileDialog.Filter = "Bat files (*.bat)|*.bat|All files (*.*)|*.*"
        sfdSaveFileDialog.DefaultExt = "bat"
        ' Вызов диалогового окна сохарнения файла
        If sfdSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' В переменную strPath заносим имя сохранения файла с расширением
            strPath = sfdSaveFileDialog.FileName
            ' Создаем переменную для потока записи файла и записываем в него команды
            objWriter = New IO.StreamWriter(strPath, False, System.Text.Encoding.GetEncoding(1251))
            ' Произвести запись в файл  Windows-1251
            objWriter.Write(strCommand)
            ' Закрыть поток записи 
            objWriter.Close()


        End If

    End Sub

    ' CheckBox Проверка исключаем указанные директорий из обработки (удаляемых файлов) 
    Private Sub cbExcludeDirectory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExcludeDirectory.CheckedChanged
        ' Same toggle rule as the file-type exclusion. The field and the Add button start
        ' disabled, and only this handler switches them along with the flag.
        If txtExcludeDirectory.Enabled = False Then
            ' Включение кнопки добавления директорий и пути к удаляемым файлам  которые надо исключить из обработки. включение поля ввода 
            txtExcludeDirectory.Enabled = True
            ' ВКЛЮЧЕНИЕ Исключения директорий
            blExludeDirectory = True
            ' Включение кнопки добавления исключаемых директорий из обработки
            btnAddButton.Enabled = True
        Else
            'Выключение кнопки добавления директорий и пути к удаляемым файлам  которые надо исключить из обработки. выключение поля ввода 
            txtExcludeDirectory.Enabled = False
            ' ВЫKЛЮЧЕНИЕ Исключения директорий
            blExludeDirectory = False
            ' Выключение кнопки добавления исключаемых директорий из обработки
            btnAddButton.Enabled = False

        End If
    End Sub

    ' Кнопка добавления директорий
    Private Sub btnAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddButton.Click
        ' Вставляем окно выбора папок
        fldFolderBrowserDialog = New FolderBrowserDialog
        ' Устанавливаем начальный путь Mycoputer
        fldFolderBrowserDialog.RootFolder = Environment.SpecialFolder.MyComputer
        ' Устанавливаем путь к папке исключений на путь к обрабатываемой папке.
        fldFolderBrowserDialog.SelectedPath = txtDFFoldrer.Text
        ' Переменную ,где  собираем пути исключаемых папок
        Dim strExcludeDirectory As String
        ' Переменная в которую собираем путь к текущей выбираемой папке
        Dim strCurrentExcludeDirectory As String
 
        ' Cancelling leaves the exclusion list unchanged.
        If fldFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
            ' Если команда была отменена то выходим из процедуры
            Exit Sub
        End If
        ' В строку заносим уже введенные исключаемые папки
        strExcludeDirectory = txtExcludeDirectory.Text
        ' В переменную заносим путь из окна выбора папки.
        strCurrentExcludeDirectory = fldFolderBrowserDialog.SelectedPath
        ' Each chosen folder is quoted and appended with a comma. For example, after D:\A and then
        ' D:\B the field reads "D:\A","D:\B". Text typed into the field by hand is kept as the
        ' prefix.
        If strCurrentExcludeDirectory <> "" Then
            ' Создаем строку список исключаемых директорий
            If strExcludeDirectory = "" Then
                strExcludeDirectory = strExcludeDirectory & """" & strCurrentExcludeDirectory & """"
            Else
                strExcludeDirectory = strExcludeDirectory & ",""" & strCurrentExcludeDirectory & """"
            End If
        End If
        ' записываем в поле исключаемых директорий формируемое значение
        txtExcludeDirectory.Text = strExcludeDirectory
    End Sub

    ''' <summary>
    ''' Builds one command line for the utility from the form's state. The required fields are
    ''' checked in order: program folder, target folder, mask and interval. The first empty one
    ''' shows a message and returns "". Callers treat "" as failure, so every validation branch must
    ''' return "" rather than a partial string.
    ''' </summary>
    Private Function CreateDeleteOldFileString()
        ' Переменная рекурсии
        Dim RecursiveDF As String = ""
        ' Переменная удаления пустых папок
        Dim DeleteEmptyDF As String = ""
        ' Переменная удаления в корзину
        Dim DeleteInRecycleBinDF As String = ""
        ' Ключ режима удаления
        Dim DeleteModeDF As String = ""
        ' Директория исключаемая
        Dim ExcludeDirectory As String = ""
        ' Расширение исключаемых файлов
        Dim ExcludeTypeFiles As String = ""
        ' Интервал проверки по дата изменения
        Dim IntervalChangeDF As String = ""
        ' Интервал проверки по дата открытия
        Dim IntervalOpenDF As String = ""
        ' Скрипт удаления старых файлов
        Dim strExpresiion As String
        ' Ключ логирования
        Dim LogDF As String = ""
        ' Строка показа удаляемых файлов
        Dim ShowDeleteFiles As String = ""
        ' Путь к файлу лога
        Dim PathLog As String = ""
        ' Вычисление переменных
        ' Путь к исполняемому файлу программы
        Dim ProgramPath As String = ""
        ' Путь к папке с удаляемыми файлами
        Dim strBaseDirectoryNFiles As String = ""
        ' Проверка на не заполенность пути к программе
        If txtProgramFolder.Text = "" Then
            MsgBox("Введите путь к программе!", MsgBoxStyle.Information, "Внимание")
            Return ""
        End If
        ' The executable path is wrapped in quotes so a program folder with spaces stays one
        ' argument. For example, C:\My Tools gives "C:\My Tools\DeleteOldFiles.exe".
        ProgramPath = """" & txtProgramFolder.Text & "\DeleteOldFiles.exe" & """"

        ' Каталог с файлами для удаления
        If txtDFFoldrer.Text = "" Then
            MsgBox("Введите путь к удаляемым файлам!", MsgBoxStyle.Information, "Внимание")
            Return ""
        End If
        ' The target folder is quoted for the same reason.
        strBaseDirectoryNFiles = """" & txtDFFoldrer.Text & """"
        If txtMaskDF.Text = "" Then
            MsgBox("Введите маску удаляемых файлов!", MsgBoxStyle.Information, "Внимание")
            Return ""
        End If
        strMaskDF = txtMaskDF.Text

        ' Считываем значение интервала

        strInterval = mtbIntervalDF.Text
        ' The interval comes from the masked field, so it holds only digits once the mask is
        ' applied.
        If strInterval = "" Then
            MsgBox("Введите интервал между датой создания(изменения,открытия) и текущей датой.", MsgBoxStyle.Information, "Внимание")
            Return ""
        End If
        ' Находим интервал проверки даты изменения
        If blExludeFileByChangeDate Then
            If cbExludeFileByChangeDate.Checked Then 'И у кнопки CheckBox выбран
                ' Проверка на заполненность полей интервала даты изменения
                strIntervalChangeDate = mtbIntervalChF.Text
                If strIntervalChangeDate = "" Then
                    MsgBox("Введите интервал между датой изменения и текущей датой.", MsgBoxStyle.Information, "Внимание")
                    Return ""
                End If
            End If
            ' Добавляем к интервалу строку-ключ проверки: -ech <интервал даты изменения файлов> 
            IntervalChangeDF = " -ech " + strIntervalChangeDate
        Else
            IntervalChangeDF = ""
        End If
        ' Находим интервал проверки файлов по дате открытия
        If blExludeFileByOpenDate Then
            If cbExcludeFileByOpenDate.Checked Then 'И у кнопки CheckBox выбран
                ' Проверка на заполненность полей интервала даты открытия
                strIntervalOpenDate = mtbIntervalOF.Text
                If strIntervalOpenDate = "" Then
                    MsgBox("Введите интервал между датой открытия и текущей датой.", MsgBoxStyle.Information, "Внимание")
                    Return ""
                End If
            End If
            ' Добавляем к интервалу строку-ключ проверки: -eop <интервал даты открытия файлов> 
            IntervalOpenDF = " -eop " + strIntervalOpenDate
        Else

            IntervalOpenDF = ""
        End If

        ' Проверка на заполнение директории для лог- файлов 
        If txtLogFolder.Text = "" And rbLogInInputFolder.Checked = True And blEnableLog = True Then
            MsgBox("Введите путь к Log файлу!", MsgBoxStyle.Information, "Внимание")
            Return ""
        End If
        ' Путь К логфайлу
        If rbLogInInputFolder.Checked Then
            PathLog = """" & txtLogFolder.Text & """"
        Else
            PathLog = ""
        End If
        'Добавление Ключ -ed <имя исключаемого каталога; имя другого каталога; ...> Если ключ не задан, проверяются все каталоги
        If blExludeDirectory Then
            If txtExcludeDirectory.Text = "" Then
                MsgBox("Введите каталоги с файлами, которые надо исключить из удаляемых", MsgBoxStyle.Information, "Внимание")
                Return ""
            End If

            ' The exclusion list is passed after -ed exactly as it stands in the field.
            ExcludeDirectory = " -ed " + txtExcludeDirectory.Text
        Else
            ExcludeDirectory = ""
        End If
        ' Добавление Ключ -et <имя исключаемого типа файлов> При задании этого ключа исключаются из проверки все файлы с данным типом.
        ' Проверяем на настройку проверки по расширению
        If blExludeTypeFiles Then
            ' проверяем на наличие строки с расширениями
            If txtExcludeTypeFiles.Text = "" Then
                MsgBox("Введите типы файлов исключенных из удаляемых", MsgBoxStyle.Information, "Внимание")
                Return ""
            End If
            ' The extensions are passed after -et exactly as typed.
            ExcludeTypeFiles = " -et " + txtExcludeTypeFiles.Text
        Else
            ExcludeTypeFiles = ""
        End If
        ' Опция записи лога запуска файла
        If blEnableLog Then
            ' intLogType starts at -1. No case matches that value, so LogDF stays empty until
            ' a log radio button has been chosen.
            Select Case intLogType
                Case 0
                    LogDF = " -l" ' Запись лог-файла в папку программы
                Case 1
                    LogDF = " -ld" ' Запись лог-файла в папку с удаляемыми файлами
                Case 2
                    ' The custom log folder is quoted (see PathLog), so a path with spaces stays
                    ' one argument after -lf.
                    LogDF = " -lf " + PathLog ' Запись лог-файла в указанную папку
            End Select
        Else
            LogDF = ""
        End If
        ' Режим удаления
        Select Case intRezhimDF
            Case 0
                DeleteModeDF = " -dcr"
            Case 1
                DeleteModeDF = " -dch"
            Case 2
                DeleteModeDF = " -dop"
        End Select

        ' Удаление проверяем из подкаталогов
        If blDeleteFilesInSubDirectory Then
            RecursiveDF = " -r"
        Else
            RecursiveDF = ""
        End If
        '   Удаление пустых папок
        If blDeleteEmtyDirectory Then
            DeleteEmptyDF = " -d"
        Else
            DeleteEmptyDF = ""
        End If

        ' Удаление в корзину 
        If blDeleteFilesInRecycleBin Then
            DeleteInRecycleBinDF = " -rb"
        Else
            DeleteInRecycleBinDF = ""
        End If
        ' Показывать удаляющиеся файлы
        If blShowDeleteFiles Then
            ShowDeleteFiles = " -v"
        Else
            ShowDeleteFiles = ""
        End If
        ' итоговая сборка скрипта 
        strExpresiion = ProgramPath + DeleteModeDF + " -p " + strBaseDirectoryNFiles + " -i " + strInterval + " -m " + _
                        strMaskDF + LogDF + RecursiveDF + DeleteEmptyDF + DeleteInRecycleBinDF + _
                        ShowDeleteFiles + ExcludeTypeFiles + ExcludeDirectory + IntervalChangeDF + IntervalOpenDF
        ' The switches are joined in a fixed order: executable, mode, -p folder, -i interval, -m
        ' mask, then the optional switches. For example, program folder C:\Tools, target D:\Logs,
        ' interval 30, mask *.log, creation mode and no options give "C:\Tools\DeleteOldFiles.exe"
        ' -dcr -p "D:\Logs" -i 30 -m *.log.
        Return strExpresiion

    End Function

    Private Sub cbIntervalChangeDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExludeFileByChangeDate.CheckedChanged
        If cbExludeFileByChangeDate.Checked Then ' Если у кнопки CheckBox выбран
            ' Интервал проверки изменения даты включен.
            mtbIntervalChF.Enabled = True
            blExludeFileByChangeDate = True
        Else
            ' Интервал проверки даты изменения отключен.
            mtbIntervalChF.Enabled = False
            blExludeFileByChangeDate = False

        End If
    End Sub
    ' CheckBox Включение интервала проверки по дата открытия файлов 
    Private Sub cbIntervalOpenDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExcludeFileByOpenDate.CheckedChanged
        If cbExcludeFileByOpenDate.Checked Then ' Если у кнопки CheckBox выбран
            ' Интервал проверки даты открытия файлов включен.
            mtbIntervalOF.Enabled = True
            blExludeFileByOpenDate = True
        Else
            ' Интервал проверки даты открытия файлов отключен.
            mtbIntervalOF.Enabled = False
            blExludeFileByOpenDate = False
        End If
    End Sub
        
    ' Описание кнопки очистки команд
    Private Sub btnCleanCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCleanCommands.Click
        ' Очищаем поле команд
        txtExpressionDF.Text = ""
    End Sub
        
    ' Кнопка запуска команд формирования на исполнение 

    Private Sub btnExecuteCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecuteCommands.Click
        'Выводим окно подтверждения запуска процесса.
        Dim msgEx As MsgBoxResult
        ' Only OK runs the commands; Cancel or closing the box does nothing.
        msgEx = MsgBox("Вы действительно хотите выполнить команды.", MsgBoxStyle.OkCancel, "Внимание")
        If msgEx = MsgBoxResult.Ok Then

            ' Строка замены кодовой страницы на Windows-1251
            Dim chcpEx As String = "chcp 1251"
            ' Строка замены кодовой страницы на 866
            Dim chcpEx1 As String = "chcp 866"
            ' Собираем строку запущенных процессов
            Dim strCommand As String = chcpEx & vbNewLine & txtExpressionDF.Text & vbNewLine & chcpEx1 & vbNewLine
            ' Собираем строку пути к временно создаваемому файлу
            Dim strPath As String
            ' The temporary batch file always has the same name in the program folder. It is
            ' overwritten on each run, which needs write access to that folder.
            strPath = Application.StartupPath & "\temp.bat"

            ' Создаем файл с сконвертированной командной строкой
            Dim objWriter As IO.StreamWriter
            ' Создаем переменную для потока записи файла и записываем в него команды
            objWriter = New IO.StreamWriter(strPath, False, System.Text.Encoding.GetEncoding(1251))
            ' Произвести запись в файл  Windows-1251
            objWriter.Write(strCommand)
            ' Закрыть поток записи 
            objWriter.Close()


            ' Запуск process в Win 7

            Dim prcBatch As Process = Process.Start(strPath)
            ' Process.Start can return Nothing when no new process is started, so the wait is
            ' guarded. Waiting for the batch to finish keeps the file from being deleted while cmd
            ' is still reading it.
            If prcBatch IsNot Nothing Then prcBatch.WaitForExit()
            System.Threading.Thread.Sleep(1000)
            System.IO.File.Delete(strPath)
            ' This message is shown once the batch has finished, whatever the commands returned;
            ' no exit code is read.
            MsgBox("Указанные команды выполнены", MsgBoxStyle.Information, "Внимание")
        End If
    End Sub

    
    
    Private Sub rbByDateOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbByDateOpen.Click
        
    End Sub
   
    Private Sub cbExcludeFileByOpenDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbExcludeFileByOpenDate.Click
        ' При выбранной рекомендации отобразить окно с рекомендациями
        If cbExcludeFileByOpenDate.Checked Then
            ' В переменной strVersion будет текущая версия операционной системы
            Dim strVersion As String
            ' Same version test as in the open-date mode handler.
            strVersion = Microsoft.VisualBasic.Left(System.Environment.OSVersion.Version.ToString(), 3)
            Dim strCheckAttentionForm As String
            ' Проверка на операционную систему если это Windows 7 то проверяем  ключ Registry HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\ShowAttentionForm
            If strVersion = "6.1" Then
                ' The notice is shown here when the open-date exclusion is ticked, under the same
                ' registry rule as the open-date mode.
                strCheckAttentionForm = CType(Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\", "ShowAttentionForm", "default"), String)
                If strCheckAttentionForm = "0" Then
                    ' Показать  форму с информацией о функционале windows 7 
                    frmAttentionForm.Show()


                End If
            End If
        End If
    End Sub

    Private Sub СправкаToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles СправкаToolStripMenuItem.Click
        ' Вызываем chm файл справки по кнопке из меню  "Справка"
        Dim strHC As String
        Dim strPathHC As String
        ' Заносим в переменную путь к программе
        strPathHC = Application.StartupPath

        ' The help file is expected beside the configurator's own executable, not in the utility's
        ' folder.
        strHC = "hh.exe """ & strPathHC & "\" & "dof_help.chm"""
        ' With Wait set to True and a 100 ms timeout, Shell returns after at most 100 ms. The form
        ' stays responsive while help is open.
        Shell(strHC, AppWinStyle.NormalFocus, True, 100)
    End Sub

    ''' <summary>
    ''' An empty field puts the caret at the first position so input starts at the first digit. A
    ''' filled field is selected whole so typing replaces the old value.
    ''' </summary>
    Private Sub mtbIntervalChF_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mtbIntervalChF.MouseClick
        ' Проверка на то, что строка пустая
        If mtbIntervalChF.Text = "" Then
            mtbIntervalChF.SelectionStart = 0
        Else
            'В остальных событиях выделяет всю строку
            mtbIntervalChF.SelectAll()

        End If


    End Sub
    ''' <summary>
    ''' Same caret rule as the change-date interval field.
    ''' </summary>
    Private Sub mtbIntervalOF_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mtbIntervalOF.MouseClick
        ' Проверка на то, что строка пустая
        If mtbIntervalOF.Text = "" Then
            mtbIntervalOF.SelectionStart = 0
        Else
            'В остальных событиях выделяет всю строку
            mtbIntervalOF.SelectAll()

        End If
    End Sub

    ''' <summary>
    ''' Same caret rule for the main interval field.
    ''' </summary>
    Private Sub mtbIntervalDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtbIntervalDF.Click
        ' Проверка на то, что строка пустая
        If mtbIntervalDF.Text = "" Then
            mtbIntervalDF.SelectionStart = 0
        Else
            'В остальных событиях выделяет всю строку
            mtbIntervalDF.SelectAll()

        End If
    End Sub

    Private Sub mtbIntervalChF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mtbIntervalChF.KeyPress
        ' The five-digit mask is applied on the first key press, so the field accepts digits only
        ' from then on and holds at most 99999.
        mtbIntervalChF.Mask = "00000"

    End Sub

    Private Sub mtbIntervalOF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mtbIntervalOF.KeyPress
        ' Same five-digit mask as the change-date interval.
        mtbIntervalOF.Mask = "00000"
    End Sub

    Private Sub mtbIntervalDF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mtbIntervalDF.KeyPress
        ' Same five-digit mask for the main interval.
        mtbIntervalDF.Mask = "00000"
    End Sub


    
End Class
