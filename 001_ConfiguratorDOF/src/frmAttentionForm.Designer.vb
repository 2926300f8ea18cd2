<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttentionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.txtAttention = New System.Windows.Forms.TextBox()
        Me.lbArticle1 = New System.Windows.Forms.LinkLabel()
        Me.cbDisableAttentionForm = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.Color.Red
        Me.lblInfo1.Location = New System.Drawing.Point(159, 9)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(94, 17)
        Me.lblInfo1.TabIndex = 0
        Me.lblInfo1.Text = "Внимание!!!"
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtAttention
        '
        Me.txtAttention.BackColor = System.Drawing.SystemColors.Menu
        Me.txtAttention.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAttention.Enabled = False
        Me.txtAttention.Location = New System.Drawing.Point(15, 40)
        Me.txtAttention.Multiline = True
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.Size = New System.Drawing.Size(382, 60)
        Me.txtAttention.TabIndex = 1
        Me.txtAttention.Text = "  "
        '
        'lbArticle1
        '
        Me.lbArticle1.AutoSize = True
        Me.lbArticle1.Location = New System.Drawing.Point(15, 112)
        Me.lbArticle1.Name = "lbArticle1"
        Me.lbArticle1.Size = New System.Drawing.Size(328, 13)
        Me.lbArticle1.TabIndex = 2
        Me.lbArticle1.TabStop = True
        Me.lbArticle1.Text = "Как включить возможность изменения даты открытия файлов"
        '
        'cbDisableAttentionForm
        '
        Me.cbDisableAttentionForm.AutoSize = True
        Me.cbDisableAttentionForm.Location = New System.Drawing.Point(15, 144)
        Me.cbDisableAttentionForm.Name = "cbDisableAttentionForm"
        Me.cbDisableAttentionForm.Size = New System.Drawing.Size(274, 17)
        Me.cbDisableAttentionForm.TabIndex = 3
        Me.cbDisableAttentionForm.Text = "Больше не показывать данное предупреждение."
        Me.cbDisableAttentionForm.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(162, 178)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "Ок"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmAttentionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 211)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cbDisableAttentionForm)
        Me.Controls.Add(Me.lbArticle1)
        Me.Controls.Add(Me.txtAttention)
        Me.Controls.Add(Me.lblInfo1)
        Me.Name = "frmAttentionForm"
        Me.Text = "Информация о дате открытия файла."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents txtAttention As System.Windows.Forms.TextBox
    Friend WithEvents lbArticle1 As System.Windows.Forms.LinkLabel
    Friend WithEvents cbDisableAttentionForm As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
