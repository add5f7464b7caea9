''' <summary>
''' First-run language picker: Load clears and saves the firstRunProgramer setting, then binds the
''' list. Each selection change or OK click writes the chosen languageValue as the default.
''' </summary>
Public Class FormFirsSelectLanguage

    Private isLoad As Boolean = False


    Private Sub FormFirsSelectLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load



        My.Settings.firstRunProgramer = False
        My.Settings.Save()


        cboLanguageList.DataSource = LanguageSwitch.GetLanguageList

        cboLanguageList.DisplayMember = "languageName"
        cboLanguageList.ValueMember = "languageValue"

        isLoad = True

    End Sub

    Private Sub cboLanguageList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguageList.SelectedIndexChanged
        ' isLoad turns True only after the data binding in Load, so selection changes raised
        ' during binding write nothing.
        If isLoad Then
            LanguageSwitch.WriteDefaultLanguage(CStr(cboLanguageList.SelectedValue))
        End If
    End Sub

    Private Sub btnLanguageOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLanguageOk.Click
        LanguageSwitch.WriteDefaultLanguage(CStr(cboLanguageList.SelectedValue))
        Me.Close()
    End Sub
End Class
