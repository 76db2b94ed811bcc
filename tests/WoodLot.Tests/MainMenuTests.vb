Imports Xunit
Imports WoodLot_app
Imports Settings = WoodLot_app.My.MySettings

Public Class MainMenuTests
    <Fact>
    Public Sub The_About_box_shows_as_the_menu_opens_and_again_from_its_button()
        Dim shown As Integer = 0
        ' One handler answers both appearances of the About box and counts them: once when the
        ' menu is shown and once more from the About button.
        Dim about = InWindow(Of About)(Sub(a)
                                           shown += 1
                                           Click(a.btnOK)
                                       End Sub)
        Dim menu As New MainMenu
        Answer(Sub() menu.Show(), about)
        Assert.Equal(1, shown)
        Answer(Sub() Click(menu.btnAbout), about)
        Assert.Equal(2, shown)
        menu.Close()
    End Sub

    <Fact>
    Public Sub Clear_Preferences_resets_the_settings_on_OK_only()
        Dim menu As New MainMenu
        Settings.Default.EmailAddress = "someone@example.com"
        ' Cancelling the confirmation must leave the preference as it was.
        Answer(Sub() Click(menu.btnClear), Sub(f) f.DialogResult = DialogResult.Cancel)
        Assert.Equal("someone@example.com", Settings.Default.EmailAddress)

        ' Set to True first so the reset to False can be seen.
        Settings.Default.DeciduousIndicator = True
        Answer(Sub() Click(menu.btnClear), OK)
        Assert.Equal(" ", Settings.Default.EmailAddress)
        Assert.Equal("2505551234", Settings.Default.PhoneNumber)
        Assert.Equal("00", Settings.Default.ClientLocationCode)
        Assert.False(Settings.Default.DeciduousIndicator)

        ' Reload discards the unsaved change made after Save. This shows that the values Clear put
        ' in place are the ones that persist.
        Settings.Default.Save()
        Settings.Default.PhoneNumber = "changed"
        Settings.Default.Reload()
        Assert.Equal("2505551234", Settings.Default.PhoneNumber)
    End Sub
End Class
