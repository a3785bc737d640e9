''' <summary>
''' Lets the user pick the default language on first run. Load clears the first-run setting and
''' saves it at once, so it stays cleared even if no language is picked. It then binds the list to
''' LanguageSwitch's languages, and isLoad stays False until binding ends, so selection changes
''' raised during binding write nothing. After that, every selection change and the OK button write
''' the selected value as the default, and OK then closes the form.
''' </summary>
Public Class FormFirsSelectLanguage
    Dim isLoad As Boolean = False
    Private Sub FormFirsSelectLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        My.Settings.firstRunProgramer = False
        My.Settings.Save()
        Me.cboLanguageList.DataSource = LanguageSwitch.GetLanguageList()
        Me.cboLanguageList.DisplayMember = "languageName"
        Me.cboLanguageList.ValueMember = "languageValue"
        isLoad = True

    End Sub

    Private Sub cboLanguageList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguageList.SelectedIndexChanged
        If isLoad Then
            LanguageSwitch.WriteDefaultLanguage(Me.cboLanguageList.SelectedValue)
        End If
    End Sub

    Private Sub btnLanguageOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLanguageOk.Click
        LanguageSwitch.WriteDefaultLanguage(Me.cboLanguageList.SelectedValue)
        Me.Close()
    End Sub
End Class
