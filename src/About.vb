''' <summary>
''' Fills the About window when it loads with the name and version, a title chosen by the current
''' language, and the PC ID and saved unlock code in the list.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = gNameAndVersion
        If gLanguage = LANGUAGE_TYPES.GREEK Then
            Me.Text = "Σχετικά EXAMINER"
        ElseIf gLanguage = LANGUAGE_TYPES.TURKISH Then
            Me.Text = "EXAMINER Hakkinda"
        Else
            Me.Text = "About EXAMINER"
        End If
        ListBox1.Items.Add("")
        ListBox1.Items.Add("PC ID: " & gPcId)
        ListBox1.Items.Add("Unlock Code: " & SavedSettings.GetSetting("UnlockCode", ""))
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
