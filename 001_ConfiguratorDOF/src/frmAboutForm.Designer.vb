<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.llnkSiteProgram = New System.Windows.Forms.LinkLabel()
        Me.llnkSiteAutor = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.linkHelpAutor = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Конфигуратор DOF v1.2.0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(190, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "для программы DeleteOldFiles v3.5.x"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(205, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Copyright (c) Иван Петров 2010-2011"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Сайт программы:"
        '
        'llnkSiteProgram
        '
        Me.llnkSiteProgram.AutoSize = True
        Me.llnkSiteProgram.Location = New System.Drawing.Point(113, 131)
        Me.llnkSiteProgram.Name = "llnkSiteProgram"
        Me.llnkSiteProgram.Size = New System.Drawing.Size(107, 13)
        Me.llnkSiteProgram.TabIndex = 4
        Me.llnkSiteProgram.TabStop = True
        Me.llnkSiteProgram.Text = "www.program-site.example"
        '
        'llnkSiteAutor
        '
        Me.llnkSiteAutor.AutoSize = True
        Me.llnkSiteAutor.Location = New System.Drawing.Point(113, 165)
        Me.llnkSiteAutor.Name = "llnkSiteAutor"
        Me.llnkSiteAutor.Size = New System.Drawing.Size(106, 13)
        Me.llnkSiteAutor.TabIndex = 6
        Me.llnkSiteAutor.TabStop = True
        Me.llnkSiteAutor.Text = " www.author-site.example"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 165)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Сайт автора:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(74, 250)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'linkHelpAutor
        '
        Me.linkHelpAutor.AutoSize = True
        Me.linkHelpAutor.Location = New System.Drawing.Point(42, 203)
        Me.linkHelpAutor.Name = "linkHelpAutor"
        Me.linkHelpAutor.Size = New System.Drawing.Size(134, 13)
        Me.linkHelpAutor.TabIndex = 8
        Me.linkHelpAutor.TabStop = True
        Me.linkHelpAutor.Text = " Сказать спасибо автору"
        '
        'frmAboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 285)
        Me.Controls.Add(Me.linkHelpAutor)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.llnkSiteAutor)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.llnkSiteProgram)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutForm"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Конфигуратор DOF"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents llnkSiteProgram As System.Windows.Forms.LinkLabel
    Friend WithEvents llnkSiteAutor As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents linkHelpAutor As System.Windows.Forms.LinkLabel
End Class
