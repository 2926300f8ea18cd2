' Warns the user that Windows 7 and Windows Server 2008 R2 by default do not update file access
' dates, which can make file deletion go wrong. Loading the form fills in the warning text. The
' checkbox records the user's choice in the registry, OK closes the form, and the link label opens
' an explanatory web page.
Imports Microsoft.Win32
Public Class frmAttentionForm


    Private Sub txtAttention_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAttention.TextChanged

    End Sub

    Private Sub frmAttentionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set on every load, so this replaces any text given to the box at design time.
        Me.txtAttention.Text = " По умолчанию в ОС Windows 7 и Windows Server 2008 R2 отключена воз- " & _
                               "можность изменения даты открытия файлов, что может привести к некорректному" & _
                               " удалению файлов. Подробную информацию по данному вопросу можно плучить в и" & _
                               "нтерактивной справке или перейдя по ссылке:"


    End Sub

    Private Sub cbDisableAttentionForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDisableAttentionForm.CheckedChanged
        ' Writes at once on each toggle, not on OK, as the string "1" (checked) or "0" under a
        ' per-user key, which SetValue creates if it is missing.
        If cbDisableAttentionForm.Checked = True Then
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\", "ShowAttentionForm", "1")
        Else
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\DeleteOldFiles\", "ShowAttentionForm", "0")
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Me.Close()

    End Sub

    Private Sub lbArticle1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbArticle1.LinkClicked

        ' Hands the address to the shell, so it opens in the default browser.
        System.Diagnostics.Process.Start("http://www.adminhelper.ru/archives/891")

    End Sub
End Class
