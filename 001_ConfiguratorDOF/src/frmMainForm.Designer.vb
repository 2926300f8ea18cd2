<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainForm
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainForm))
        Me.gbMainParams = New System.Windows.Forms.GroupBox
        Me.mtbIntervalDF = New System.Windows.Forms.MaskedTextBox
        Me.btnInputFolderProgram = New System.Windows.Forms.Button
        Me.gbRezhim = New System.Windows.Forms.GroupBox
        Me.rbByDateOpen = New System.Windows.Forms.RadioButton
        Me.rbByDateCreate = New System.Windows.Forms.RadioButton
        Me.rbByDateChange = New System.Windows.Forms.RadioButton
        Me.txtProgramFolder = New System.Windows.Forms.TextBox
        Me.lblProgramFolder = New System.Windows.Forms.Label
        Me.btnInputFolderDF = New System.Windows.Forms.Button
        Me.txtDFFoldrer = New System.Windows.Forms.TextBox
        Me.lblPathDF = New System.Windows.Forms.Label
        Me.lblIntervalDF = New System.Windows.Forms.Label
        Me.txtMaskDF = New System.Windows.Forms.TextBox
        Me.lblMaskDF = New System.Windows.Forms.Label
        Me.fbdMainDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.gbLogParams = New System.Windows.Forms.GroupBox
        Me.btnInputLogFolder = New System.Windows.Forms.Button
        Me.txtLogFolder = New System.Windows.Forms.TextBox
        Me.rbLogInInputFolder = New System.Windows.Forms.RadioButton
        Me.rbLogInDeleteFilesFolder = New System.Windows.Forms.RadioButton
        Me.rbLogInProgramFolder = New System.Windows.Forms.RadioButton
        Me.cbEnableLog = New System.Windows.Forms.CheckBox
        Me.gbAddParams = New System.Windows.Forms.GroupBox
        Me.gbExcludeByDate = New System.Windows.Forms.GroupBox
        Me.cbExcludeFileByOpenDate = New System.Windows.Forms.CheckBox
        Me.mtbIntervalOF = New System.Windows.Forms.MaskedTextBox
        Me.cbExludeFileByChangeDate = New System.Windows.Forms.CheckBox
        Me.mtbIntervalChF = New System.Windows.Forms.MaskedTextBox
        Me.btnAddButton = New System.Windows.Forms.Button
        Me.cbExcludeDirectory = New System.Windows.Forms.CheckBox
        Me.txtExcludeDirectory = New System.Windows.Forms.TextBox
        Me.cbExcludeTypeFiles = New System.Windows.Forms.CheckBox
        Me.cbShowDeleteFiles = New System.Windows.Forms.CheckBox
        Me.txtExcludeTypeFiles = New System.Windows.Forms.TextBox
        Me.cbDeleteInRecycleBin = New System.Windows.Forms.CheckBox
        Me.cbRecursiveDeleteFiles = New System.Windows.Forms.CheckBox
        Me.cbDeleteFolders = New System.Windows.Forms.CheckBox
        Me.txtExpressionDF = New System.Windows.Forms.TextBox
        Me.btnCreateExpression = New System.Windows.Forms.Button
        Me.mnuMainMenu = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuiExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuiAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.СправкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAddExpression = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnCreateBatFile = New System.Windows.Forms.Button
        Me.sfdSaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.btnExecuteCommands = New System.Windows.Forms.Button
        Me.btnCleanCommands = New System.Windows.Forms.Button
        Me.gbMainParams.SuspendLayout()
        Me.gbRezhim.SuspendLayout()
        Me.gbLogParams.SuspendLayout()
        Me.gbAddParams.SuspendLayout()
        Me.gbExcludeByDate.SuspendLayout()
        Me.mnuMainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMainParams
        '
        Me.gbMainParams.Controls.Add(Me.mtbIntervalDF)
        Me.gbMainParams.Controls.Add(Me.btnInputFolderProgram)
        Me.gbMainParams.Controls.Add(Me.gbRezhim)
        Me.gbMainParams.Controls.Add(Me.txtProgramFolder)
        Me.gbMainParams.Controls.Add(Me.lblProgramFolder)
        Me.gbMainParams.Controls.Add(Me.btnInputFolderDF)
        Me.gbMainParams.Controls.Add(Me.txtDFFoldrer)
        Me.gbMainParams.Controls.Add(Me.lblPathDF)
        Me.gbMainParams.Controls.Add(Me.lblIntervalDF)
        Me.gbMainParams.Controls.Add(Me.txtMaskDF)
        Me.gbMainParams.Controls.Add(Me.lblMaskDF)
        Me.gbMainParams.Location = New System.Drawing.Point(13, 43)
        Me.gbMainParams.Name = "gbMainParams"
        Me.gbMainParams.Size = New System.Drawing.Size(280, 316)
        Me.gbMainParams.TabIndex = 0
        Me.gbMainParams.TabStop = False
        Me.gbMainParams.Text = "Обязательные параметры"
        '
        'mtbIntervalDF
        '
        Me.mtbIntervalDF.Location = New System.Drawing.Point(194, 261)
        Me.mtbIntervalDF.Name = "mtbIntervalDF"
        Me.mtbIntervalDF.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbIntervalDF.Size = New System.Drawing.Size(53, 20)
        Me.mtbIntervalDF.TabIndex = 5
        Me.mtbIntervalDF.ValidatingType = GetType(Integer)
        '
        'btnInputFolderProgram
        '
        Me.btnInputFolderProgram.Location = New System.Drawing.Point(188, 42)
        Me.btnInputFolderProgram.Name = "btnInputFolderProgram"
        Me.btnInputFolderProgram.Size = New System.Drawing.Size(24, 21)
        Me.btnInputFolderProgram.TabIndex = 9
        Me.btnInputFolderProgram.Text = "..."
        Me.btnInputFolderProgram.UseVisualStyleBackColor = True
        '
        'gbRezhim
        '
        Me.gbRezhim.Controls.Add(Me.rbByDateOpen)
        Me.gbRezhim.Controls.Add(Me.rbByDateCreate)
        Me.gbRezhim.Controls.Add(Me.rbByDateChange)
        Me.gbRezhim.Location = New System.Drawing.Point(7, 99)
        Me.gbRezhim.Name = "gbRezhim"
        Me.gbRezhim.Size = New System.Drawing.Size(258, 89)
        Me.gbRezhim.TabIndex = 0
        Me.gbRezhim.TabStop = False
        Me.gbRezhim.Text = "Режим работы программы"
        '
        'rbByDateOpen
        '
        Me.rbByDateOpen.AutoSize = True
        Me.rbByDateOpen.Location = New System.Drawing.Point(60, 57)
        Me.rbByDateOpen.Name = "rbByDateOpen"
        Me.rbByDateOpen.Size = New System.Drawing.Size(116, 17)
        Me.rbByDateOpen.TabIndex = 10
        Me.rbByDateOpen.Text = "По дате открытия"
        Me.rbByDateOpen.UseVisualStyleBackColor = True
        '
        'rbByDateCreate
        '
        Me.rbByDateCreate.AutoSize = True
        Me.rbByDateCreate.Checked = True
        Me.rbByDateCreate.Location = New System.Drawing.Point(6, 24)
        Me.rbByDateCreate.Name = "rbByDateCreate"
        Me.rbByDateCreate.Size = New System.Drawing.Size(116, 17)
        Me.rbByDateCreate.TabIndex = 9
        Me.rbByDateCreate.TabStop = True
        Me.rbByDateCreate.Text = "По дата создания"
        Me.rbByDateCreate.UseVisualStyleBackColor = True
        '
        'rbByDateChange
        '
        Me.rbByDateChange.AutoSize = True
        Me.rbByDateChange.Location = New System.Drawing.Point(127, 24)
        Me.rbByDateChange.Name = "rbByDateChange"
        Me.rbByDateChange.Size = New System.Drawing.Size(124, 17)
        Me.rbByDateChange.TabIndex = 10
        Me.rbByDateChange.Text = "По дате изменения"
        Me.rbByDateChange.UseVisualStyleBackColor = True
        '
        'txtProgramFolder
        '
        Me.txtProgramFolder.Location = New System.Drawing.Point(7, 42)
        Me.txtProgramFolder.Name = "txtProgramFolder"
        Me.txtProgramFolder.Size = New System.Drawing.Size(176, 20)
        Me.txtProgramFolder.TabIndex = 8
        '
        'lblProgramFolder
        '
        Me.lblProgramFolder.AutoSize = True
        Me.lblProgramFolder.Location = New System.Drawing.Point(4, 23)
        Me.lblProgramFolder.Name = "lblProgramFolder"
        Me.lblProgramFolder.Size = New System.Drawing.Size(123, 13)
        Me.lblProgramFolder.TabIndex = 7
        Me.lblProgramFolder.Text = "Каталог с программой"
        '
        'btnInputFolderDF
        '
        Me.btnInputFolderDF.Location = New System.Drawing.Point(191, 219)
        Me.btnInputFolderDF.Name = "btnInputFolderDF"
        Me.btnInputFolderDF.Size = New System.Drawing.Size(24, 21)
        Me.btnInputFolderDF.TabIndex = 6
        Me.btnInputFolderDF.Text = "..."
        Me.btnInputFolderDF.UseVisualStyleBackColor = True
        '
        'txtDFFoldrer
        '
        Me.txtDFFoldrer.Location = New System.Drawing.Point(9, 221)
        Me.txtDFFoldrer.Name = "txtDFFoldrer"
        Me.txtDFFoldrer.Size = New System.Drawing.Size(176, 20)
        Me.txtDFFoldrer.TabIndex = 5
        '
        'lblPathDF
        '
        Me.lblPathDF.AutoSize = True
        Me.lblPathDF.Location = New System.Drawing.Point(6, 200)
        Me.lblPathDF.Name = "lblPathDF"
        Me.lblPathDF.Size = New System.Drawing.Size(174, 13)
        Me.lblPathDF.TabIndex = 4
        Me.lblPathDF.Text = "Каталог с удаляемыми файлами"
        '
        'lblIntervalDF
        '
        Me.lblIntervalDF.AutoSize = True
        Me.lblIntervalDF.Location = New System.Drawing.Point(191, 244)
        Me.lblIntervalDF.Name = "lblIntervalDF"
        Me.lblIntervalDF.Size = New System.Drawing.Size(56, 13)
        Me.lblIntervalDF.TabIndex = 2
        Me.lblIntervalDF.Text = "Интервал"
        '
        'txtMaskDF
        '
        Me.txtMaskDF.Location = New System.Drawing.Point(9, 261)
        Me.txtMaskDF.Name = "txtMaskDF"
        Me.txtMaskDF.Size = New System.Drawing.Size(176, 20)
        Me.txtMaskDF.TabIndex = 1
        '
        'lblMaskDF
        '
        Me.lblMaskDF.AutoSize = True
        Me.lblMaskDF.Location = New System.Drawing.Point(6, 244)
        Me.lblMaskDF.Name = "lblMaskDF"
        Me.lblMaskDF.Size = New System.Drawing.Size(140, 13)
        Me.lblMaskDF.TabIndex = 0
        Me.lblMaskDF.Text = "Маска удаляемых файлов"
        '
        'gbLogParams
        '
        Me.gbLogParams.Controls.Add(Me.btnInputLogFolder)
        Me.gbLogParams.Controls.Add(Me.txtLogFolder)
        Me.gbLogParams.Controls.Add(Me.rbLogInInputFolder)
        Me.gbLogParams.Controls.Add(Me.rbLogInDeleteFilesFolder)
        Me.gbLogParams.Controls.Add(Me.rbLogInProgramFolder)
        Me.gbLogParams.Controls.Add(Me.cbEnableLog)
        Me.gbLogParams.Location = New System.Drawing.Point(12, 379)
        Me.gbLogParams.Name = "gbLogParams"
        Me.gbLogParams.Size = New System.Drawing.Size(292, 155)
        Me.gbLogParams.TabIndex = 0
        Me.gbLogParams.TabStop = False
        Me.gbLogParams.Text = "Логирование"
        '
        'btnInputLogFolder
        '
        Me.btnInputLogFolder.Enabled = False
        Me.btnInputLogFolder.Location = New System.Drawing.Point(191, 127)
        Me.btnInputLogFolder.Name = "btnInputLogFolder"
        Me.btnInputLogFolder.Size = New System.Drawing.Size(24, 23)
        Me.btnInputLogFolder.TabIndex = 9
        Me.btnInputLogFolder.Text = "..."
        Me.btnInputLogFolder.UseVisualStyleBackColor = True
        '
        'txtLogFolder
        '
        Me.txtLogFolder.Enabled = False
        Me.txtLogFolder.Location = New System.Drawing.Point(10, 129)
        Me.txtLogFolder.Name = "txtLogFolder"
        Me.txtLogFolder.Size = New System.Drawing.Size(176, 20)
        Me.txtLogFolder.TabIndex = 8
        '
        'rbLogInInputFolder
        '
        Me.rbLogInInputFolder.AutoSize = True
        Me.rbLogInInputFolder.Enabled = False
        Me.rbLogInInputFolder.Location = New System.Drawing.Point(10, 98)
        Me.rbLogInInputFolder.Name = "rbLogInInputFolder"
        Me.rbLogInInputFolder.Size = New System.Drawing.Size(180, 17)
        Me.rbLogInInputFolder.TabIndex = 7
        Me.rbLogInInputFolder.Text = "Писать лог в указанную папку"
        Me.rbLogInInputFolder.UseVisualStyleBackColor = True
        '
        'rbLogInDeleteFilesFolder
        '
        Me.rbLogInDeleteFilesFolder.AutoSize = True
        Me.rbLogInDeleteFilesFolder.Enabled = False
        Me.rbLogInDeleteFilesFolder.Location = New System.Drawing.Point(10, 75)
        Me.rbLogInDeleteFilesFolder.Name = "rbLogInDeleteFilesFolder"
        Me.rbLogInDeleteFilesFolder.Size = New System.Drawing.Size(249, 17)
        Me.rbLogInDeleteFilesFolder.TabIndex = 6
        Me.rbLogInDeleteFilesFolder.Text = "Писать лог в папку с удаляемыми файлами"
        Me.rbLogInDeleteFilesFolder.UseVisualStyleBackColor = True
        '
        'rbLogInProgramFolder
        '
        Me.rbLogInProgramFolder.AutoSize = True
        Me.rbLogInProgramFolder.Enabled = False
        Me.rbLogInProgramFolder.Location = New System.Drawing.Point(10, 52)
        Me.rbLogInProgramFolder.Name = "rbLogInProgramFolder"
        Me.rbLogInProgramFolder.Size = New System.Drawing.Size(206, 17)
        Me.rbLogInProgramFolder.TabIndex = 5
        Me.rbLogInProgramFolder.Text = "Писать лог файл в папку програмы"
        Me.rbLogInProgramFolder.UseVisualStyleBackColor = True
        '
        'cbEnableLog
        '
        Me.cbEnableLog.AutoSize = True
        Me.cbEnableLog.Location = New System.Drawing.Point(7, 20)
        Me.cbEnableLog.Name = "cbEnableLog"
        Me.cbEnableLog.Size = New System.Drawing.Size(143, 17)
        Me.cbEnableLog.TabIndex = 4
        Me.cbEnableLog.Text = "Включить логирование"
        Me.cbEnableLog.UseVisualStyleBackColor = True
        '
        'gbAddParams
        '
        Me.gbAddParams.Controls.Add(Me.gbExcludeByDate)
        Me.gbAddParams.Controls.Add(Me.btnAddButton)
        Me.gbAddParams.Controls.Add(Me.cbExcludeDirectory)
        Me.gbAddParams.Controls.Add(Me.txtExcludeDirectory)
        Me.gbAddParams.Controls.Add(Me.cbExcludeTypeFiles)
        Me.gbAddParams.Controls.Add(Me.cbShowDeleteFiles)
        Me.gbAddParams.Controls.Add(Me.txtExcludeTypeFiles)
        Me.gbAddParams.Controls.Add(Me.cbDeleteInRecycleBin)
        Me.gbAddParams.Controls.Add(Me.cbRecursiveDeleteFiles)
        Me.gbAddParams.Controls.Add(Me.cbDeleteFolders)
        Me.gbAddParams.Location = New System.Drawing.Point(310, 44)
        Me.gbAddParams.Name = "gbAddParams"
        Me.gbAddParams.Size = New System.Drawing.Size(276, 315)
        Me.gbAddParams.TabIndex = 0
        Me.gbAddParams.TabStop = False
        Me.gbAddParams.Text = "Дополнительные параметры"
        '
        'gbExcludeByDate
        '
        Me.gbExcludeByDate.Controls.Add(Me.cbExcludeFileByOpenDate)
        Me.gbExcludeByDate.Controls.Add(Me.mtbIntervalOF)
        Me.gbExcludeByDate.Controls.Add(Me.cbExludeFileByChangeDate)
        Me.gbExcludeByDate.Controls.Add(Me.mtbIntervalChF)
        Me.gbExcludeByDate.Location = New System.Drawing.Point(18, 210)
        Me.gbExcludeByDate.Name = "gbExcludeByDate"
        Me.gbExcludeByDate.Size = New System.Drawing.Size(242, 92)
        Me.gbExcludeByDate.TabIndex = 0
        Me.gbExcludeByDate.TabStop = False
        Me.gbExcludeByDate.Text = "Исключить файлы"
        '
        'cbExcludeFileByOpenDate
        '
        Me.cbExcludeFileByOpenDate.AutoSize = True
        Me.cbExcludeFileByOpenDate.Location = New System.Drawing.Point(6, 69)
        Me.cbExcludeFileByOpenDate.Name = "cbExcludeFileByOpenDate"
        Me.cbExcludeFileByOpenDate.Size = New System.Drawing.Size(157, 17)
        Me.cbExcludeFileByOpenDate.TabIndex = 0
        Me.cbExcludeFileByOpenDate.Text = "Дата открытия которых <"
        Me.cbExcludeFileByOpenDate.UseVisualStyleBackColor = True
        '
        'mtbIntervalOF
        '
        Me.mtbIntervalOF.Enabled = False
        Me.mtbIntervalOF.Location = New System.Drawing.Point(177, 66)
        Me.mtbIntervalOF.Name = "mtbIntervalOF"
        Me.mtbIntervalOF.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbIntervalOF.Size = New System.Drawing.Size(53, 20)
        Me.mtbIntervalOF.TabIndex = 0
        Me.mtbIntervalOF.ValidatingType = GetType(Integer)
        '
        'cbExludeFileByChangeDate
        '
        Me.cbExludeFileByChangeDate.AutoSize = True
        Me.cbExludeFileByChangeDate.Location = New System.Drawing.Point(6, 29)
        Me.cbExludeFileByChangeDate.Name = "cbExludeFileByChangeDate"
        Me.cbExludeFileByChangeDate.Size = New System.Drawing.Size(165, 17)
        Me.cbExludeFileByChangeDate.TabIndex = 0
        Me.cbExludeFileByChangeDate.Text = "Дата изменения которых <"
        Me.cbExludeFileByChangeDate.UseVisualStyleBackColor = True
        '
        'mtbIntervalChF
        '
        Me.mtbIntervalChF.Enabled = False
        Me.mtbIntervalChF.Location = New System.Drawing.Point(177, 30)
        Me.mtbIntervalChF.Name = "mtbIntervalChF"
        Me.mtbIntervalChF.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtbIntervalChF.Size = New System.Drawing.Size(53, 20)
        Me.mtbIntervalChF.TabIndex = 0
        Me.mtbIntervalChF.ValidatingType = GetType(Integer)
        '
        'btnAddButton
        '
        Me.btnAddButton.Location = New System.Drawing.Point(195, 181)
        Me.btnAddButton.Name = "btnAddButton"
        Me.btnAddButton.Size = New System.Drawing.Size(65, 23)
        Me.btnAddButton.TabIndex = 8
        Me.btnAddButton.Text = "Добавить"
        Me.btnAddButton.UseVisualStyleBackColor = True
        '
        'cbExcludeDirectory
        '
        Me.cbExcludeDirectory.AutoSize = True
        Me.cbExcludeDirectory.Location = New System.Drawing.Point(18, 160)
        Me.cbExcludeDirectory.Name = "cbExcludeDirectory"
        Me.cbExcludeDirectory.Size = New System.Drawing.Size(161, 17)
        Me.cbExcludeDirectory.TabIndex = 7
        Me.cbExcludeDirectory.Text = "Исключаемые директории"
        Me.cbExcludeDirectory.UseVisualStyleBackColor = True
        '
        'txtExcludeDirectory
        '
        Me.txtExcludeDirectory.Enabled = False
        Me.txtExcludeDirectory.Location = New System.Drawing.Point(18, 183)
        Me.txtExcludeDirectory.Name = "txtExcludeDirectory"
        Me.txtExcludeDirectory.Size = New System.Drawing.Size(172, 20)
        Me.txtExcludeDirectory.TabIndex = 6
        '
        'cbExcludeTypeFiles
        '
        Me.cbExcludeTypeFiles.AutoSize = True
        Me.cbExcludeTypeFiles.Location = New System.Drawing.Point(18, 111)
        Me.cbExcludeTypeFiles.Name = "cbExcludeTypeFiles"
        Me.cbExcludeTypeFiles.Size = New System.Drawing.Size(201, 17)
        Me.cbExcludeTypeFiles.TabIndex = 5
        Me.cbExcludeTypeFiles.Text = "Расширения исключенных файлов"
        Me.cbExcludeTypeFiles.UseVisualStyleBackColor = True
        '
        'cbShowDeleteFiles
        '
        Me.cbShowDeleteFiles.AutoSize = True
        Me.cbShowDeleteFiles.Location = New System.Drawing.Point(18, 87)
        Me.cbShowDeleteFiles.Name = "cbShowDeleteFiles"
        Me.cbShowDeleteFiles.Size = New System.Drawing.Size(172, 17)
        Me.cbShowDeleteFiles.TabIndex = 4
        Me.cbShowDeleteFiles.Text = "Показать удаляемые файлы"
        Me.cbShowDeleteFiles.UseVisualStyleBackColor = True
        '
        'txtExcludeTypeFiles
        '
        Me.txtExcludeTypeFiles.Enabled = False
        Me.txtExcludeTypeFiles.Location = New System.Drawing.Point(18, 134)
        Me.txtExcludeTypeFiles.Name = "txtExcludeTypeFiles"
        Me.txtExcludeTypeFiles.Size = New System.Drawing.Size(242, 20)
        Me.txtExcludeTypeFiles.TabIndex = 3
        '
        'cbDeleteInRecycleBin
        '
        Me.cbDeleteInRecycleBin.AutoSize = True
        Me.cbDeleteInRecycleBin.Location = New System.Drawing.Point(18, 65)
        Me.cbDeleteInRecycleBin.Name = "cbDeleteInRecycleBin"
        Me.cbDeleteInRecycleBin.Size = New System.Drawing.Size(159, 17)
        Me.cbDeleteInRecycleBin.TabIndex = 2
        Me.cbDeleteInRecycleBin.Text = "Удалять файлы в корзину"
        Me.cbDeleteInRecycleBin.UseVisualStyleBackColor = True
        '
        'cbRecursiveDeleteFiles
        '
        Me.cbRecursiveDeleteFiles.AutoSize = True
        Me.cbRecursiveDeleteFiles.Location = New System.Drawing.Point(18, 19)
        Me.cbRecursiveDeleteFiles.Name = "cbRecursiveDeleteFiles"
        Me.cbRecursiveDeleteFiles.Size = New System.Drawing.Size(187, 17)
        Me.cbRecursiveDeleteFiles.TabIndex = 1
        Me.cbRecursiveDeleteFiles.Text = "Удалять файлы в подкаталогах"
        Me.cbRecursiveDeleteFiles.UseVisualStyleBackColor = True
        '
        'cbDeleteFolders
        '
        Me.cbDeleteFolders.AutoSize = True
        Me.cbDeleteFolders.Location = New System.Drawing.Point(18, 42)
        Me.cbDeleteFolders.Name = "cbDeleteFolders"
        Me.cbDeleteFolders.Size = New System.Drawing.Size(141, 17)
        Me.cbDeleteFolders.TabIndex = 0
        Me.cbDeleteFolders.Text = "Удалять пустые папки"
        Me.cbDeleteFolders.UseVisualStyleBackColor = True
        '
        'txtExpressionDF
        '
        Me.txtExpressionDF.Location = New System.Drawing.Point(310, 379)
        Me.txtExpressionDF.MaxLength = 1000
        Me.txtExpressionDF.Multiline = True
        Me.txtExpressionDF.Name = "txtExpressionDF"
        Me.txtExpressionDF.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExpressionDF.Size = New System.Drawing.Size(266, 155)
        Me.txtExpressionDF.TabIndex = 5
        '
        'btnCreateExpression
        '
        Me.btnCreateExpression.Location = New System.Drawing.Point(592, 56)
        Me.btnCreateExpression.Name = "btnCreateExpression"
        Me.btnCreateExpression.Size = New System.Drawing.Size(113, 23)
        Me.btnCreateExpression.TabIndex = 4
        Me.btnCreateExpression.Text = "Создать команду"
        Me.btnCreateExpression.UseVisualStyleBackColor = True
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuiHelp})
        Me.mnuMainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mnuMainMenu.Name = "mnuMainMenu"
        Me.mnuMainMenu.Size = New System.Drawing.Size(717, 24)
        Me.mnuMainMenu.TabIndex = 5
        Me.mnuMainMenu.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuiExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(48, 20)
        Me.mnuFile.Text = "Файл"
        '
        'mnuiExit
        '
        Me.mnuiExit.Name = "mnuiExit"
        Me.mnuiExit.Size = New System.Drawing.Size(108, 22)
        Me.mnuiExit.Text = "Выход"
        '
        'mnuiHelp
        '
        Me.mnuiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuiAbout, Me.СправкаToolStripMenuItem})
        Me.mnuiHelp.Name = "mnuiHelp"
        Me.mnuiHelp.Size = New System.Drawing.Size(65, 20)
        Me.mnuiHelp.Text = "Справка"
        '
        'mnuiAbout
        '
        Me.mnuiAbout.Name = "mnuiAbout"
        Me.mnuiAbout.Size = New System.Drawing.Size(149, 22)
        Me.mnuiAbout.Text = "О программе"
        '
        'СправкаToolStripMenuItem
        '
        Me.СправкаToolStripMenuItem.Name = "СправкаToolStripMenuItem"
        Me.СправкаToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.СправкаToolStripMenuItem.Text = "Справка"
        '
        'btnAddExpression
        '
        Me.btnAddExpression.Enabled = False
        Me.btnAddExpression.Location = New System.Drawing.Point(592, 98)
        Me.btnAddExpression.Name = "btnAddExpression"
        Me.btnAddExpression.Size = New System.Drawing.Size(113, 23)
        Me.btnAddExpression.TabIndex = 6
        Me.btnAddExpression.Text = "Добавить команду"
        Me.btnAddExpression.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(592, 508)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(113, 23)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Выход"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCreateBatFile
        '
        Me.btnCreateBatFile.Enabled = False
        Me.btnCreateBatFile.Location = New System.Drawing.Point(592, 471)
        Me.btnCreateBatFile.Name = "btnCreateBatFile"
        Me.btnCreateBatFile.Size = New System.Drawing.Size(113, 23)
        Me.btnCreateBatFile.TabIndex = 8
        Me.btnCreateBatFile.Text = "Создать Bat Файл"
        Me.btnCreateBatFile.UseVisualStyleBackColor = True
        '
        'btnExecuteCommands
        '
        Me.btnExecuteCommands.Enabled = False
        Me.btnExecuteCommands.Location = New System.Drawing.Point(592, 431)
        Me.btnExecuteCommands.Name = "btnExecuteCommands"
        Me.btnExecuteCommands.Size = New System.Drawing.Size(113, 23)
        Me.btnExecuteCommands.TabIndex = 9
        Me.btnExecuteCommands.Text = "Выполнить"
        Me.btnExecuteCommands.UseVisualStyleBackColor = True
        '
        'btnCleanCommands
        '
        Me.btnCleanCommands.Enabled = False
        Me.btnCleanCommands.Location = New System.Drawing.Point(592, 142)
        Me.btnCleanCommands.Name = "btnCleanCommands"
        Me.btnCleanCommands.Size = New System.Drawing.Size(113, 23)
        Me.btnCleanCommands.TabIndex = 10
        Me.btnCleanCommands.Text = "Очистить команды"
        Me.btnCleanCommands.UseVisualStyleBackColor = True
        '
        'frmMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 546)
        Me.Controls.Add(Me.btnCleanCommands)
        Me.Controls.Add(Me.btnExecuteCommands)
        Me.Controls.Add(Me.btnCreateBatFile)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnAddExpression)
        Me.Controls.Add(Me.btnCreateExpression)
        Me.Controls.Add(Me.txtExpressionDF)
        Me.Controls.Add(Me.gbAddParams)
        Me.Controls.Add(Me.gbLogParams)
        Me.Controls.Add(Me.gbMainParams)
        Me.Controls.Add(Me.mnuMainMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.MainMenuStrip = Me.mnuMainMenu
        Me.Name = "frmMainForm"
        Me.Text = "Конфигуратор утилиты DeleteOldFiles v 1.2.0"
        Me.gbMainParams.ResumeLayout(False)
        Me.gbMainParams.PerformLayout()
        Me.gbRezhim.ResumeLayout(False)
        Me.gbRezhim.PerformLayout()
        Me.gbLogParams.ResumeLayout(False)
        Me.gbLogParams.PerformLayout()
        Me.gbAddParams.ResumeLayout(False)
        Me.gbAddParams.PerformLayout()
        Me.gbExcludeByDate.ResumeLayout(False)
        Me.gbExcludeByDate.PerformLayout()
        Me.mnuMainMenu.ResumeLayout(False)
        Me.mnuMainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbMainParams As System.Windows.Forms.GroupBox
    Friend WithEvents fbdMainDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblIntervalDF As System.Windows.Forms.Label
    Friend WithEvents txtMaskDF As System.Windows.Forms.TextBox
    Friend WithEvents lblMaskDF As System.Windows.Forms.Label
    Friend WithEvents gbLogParams As System.Windows.Forms.GroupBox
    Friend WithEvents rbLogInDeleteFilesFolder As System.Windows.Forms.RadioButton
    Friend WithEvents rbLogInProgramFolder As System.Windows.Forms.RadioButton
    Friend WithEvents cbEnableLog As System.Windows.Forms.CheckBox
    Friend WithEvents rbLogInInputFolder As System.Windows.Forms.RadioButton
    Friend WithEvents lblPathDF As System.Windows.Forms.Label
    Friend WithEvents btnInputFolderDF As System.Windows.Forms.Button
    Friend WithEvents txtDFFoldrer As System.Windows.Forms.TextBox
    Friend WithEvents btnInputLogFolder As System.Windows.Forms.Button
    Friend WithEvents txtLogFolder As System.Windows.Forms.TextBox
    Friend WithEvents gbAddParams As System.Windows.Forms.GroupBox
    Friend WithEvents cbRecursiveDeleteFiles As System.Windows.Forms.CheckBox
    Friend WithEvents cbDeleteFolders As System.Windows.Forms.CheckBox
    Friend WithEvents cbShowDeleteFiles As System.Windows.Forms.CheckBox
    Friend WithEvents txtExcludeTypeFiles As System.Windows.Forms.TextBox
    Friend WithEvents cbDeleteInRecycleBin As System.Windows.Forms.CheckBox
    Friend WithEvents cbExcludeTypeFiles As System.Windows.Forms.CheckBox
    Friend WithEvents rbByDateChange As System.Windows.Forms.RadioButton
    Friend WithEvents rbByDateCreate As System.Windows.Forms.RadioButton
    Friend WithEvents txtProgramFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblProgramFolder As System.Windows.Forms.Label

    Friend WithEvents gbRezhim As System.Windows.Forms.GroupBox
    Friend WithEvents btnInputFolderProgram As System.Windows.Forms.Button
    Friend WithEvents txtExpressionDF As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateExpression As System.Windows.Forms.Button
    Friend WithEvents mtbIntervalDF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mnuMainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddExpression As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCreateBatFile As System.Windows.Forms.Button
    Friend WithEvents sfdSaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cbExcludeDirectory As System.Windows.Forms.CheckBox
    Friend WithEvents txtExcludeDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnAddButton As System.Windows.Forms.Button
    Friend WithEvents rbByDateOpen As System.Windows.Forms.RadioButton
    Friend WithEvents gbExcludeByDate As System.Windows.Forms.GroupBox
    Friend WithEvents mtbIntervalChF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cbExcludeFileByOpenDate As System.Windows.Forms.CheckBox
    Friend WithEvents mtbIntervalOF As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cbExludeFileByChangeDate As System.Windows.Forms.CheckBox
    Friend WithEvents btnExecuteCommands As System.Windows.Forms.Button
    Friend WithEvents btnCleanCommands As System.Windows.Forms.Button
    Friend WithEvents СправкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
