Imports Xunit
Imports WoodLot_app
Imports Settings = WoodLot_app.My.MySettings

Public Class MainMenuTests
    <Fact>
    Public Sub Clear_Preferences_resets_the_settings_on_OK_only()
        Dim menu As New MainMenu
        Settings.Default.EmailAddress = "someone@example.com"
        Answer(Sub() Click(menu.btnClear), Sub(f) f.DialogResult = DialogResult.Cancel)
        Assert.Equal("someone@example.com", Settings.Default.EmailAddress)

        Settings.Default.DeciduousIndicator = True
        Answer(Sub() Click(menu.btnClear), OK)
        Assert.Equal(" ", Settings.Default.EmailAddress)
        Assert.Equal("2505551234", Settings.Default.PhoneNumber)
        Assert.Equal("00", Settings.Default.ClientLocationCode)
        Assert.False(Settings.Default.DeciduousIndicator)

        Settings.Default.Save()
        Settings.Default.PhoneNumber = "changed"
        Settings.Default.Reload()
        Assert.Equal("2505551234", Settings.Default.PhoneNumber)
    End Sub
End Class
