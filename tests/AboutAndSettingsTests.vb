Imports Microsoft.Win32

Public Class AboutAndSettingsTests

    ''' <summary>
    ''' Runs inside the program's own application domain through ProgramRun.Start, so it opens both
    ''' dialogs there and joins their texts with "|" into one string that can be handed back across
    ''' domains.
    ''' </summary>
    Public Shared Function AboutProbe(editor As Editor) As String
        Using about As New AboutDialog(), license As New LicenseDialog()
            ' The order matters to the test: the first three parts are compared with the
            ' assembly's version data, the next four with string-table entries, and the license
            ' text comes last.
            Return String.Join("|", {"TitleLabel", "VersionLabel", "CompanyLabel", "ContactLabel", "HomePageLink", "MailText", "PayPalLink"}.Select(Function(name) Part(Of Control)(about, name).Text)) &
                "|" & Part(Of TextBox)(license, "LicenseText").Text
        End Using
    End Function

    <Fact> Public Sub AboutShowsTheAssemblysNameAndVersionAndTheStringTablesTexts()
        Dim version As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(Editor).Assembly.Location)

        Dim shown As String() = ProgramRun.Start(AddressOf AboutProbe).Split("|"c)

        ' The version label is expected to be "v" followed directly by the file version, with no
        ' space.
        Assert.Equal({version.ProductName, "v" & version.FileVersion, version.CompanyName}, shown.Take(3))
        Assert.Equal({"AboutDialog.ContactLabel.Text", "AboutDialog.HomePageLink.Text", "AboutDialog.MailText.Text", "AboutDialog.PayPalLink.Text", "LicenseDialog.License.Text"}.Select(AddressOf ResourceManager.GetString), shown.Skip(3))
        ' An empty part here would mean a label left unset or a string-table entry that resolved
        ' to nothing.
        Assert.DoesNotContain("", shown)
    End Sub

    <Fact> Public Sub SettingsSaveAndLoadThroughTheRegistry()
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Jalmetra\DrariVo\v2")
        ' Three arbitrary bytes are planted as the stored settings, so Load has to cope with data
        ' it cannot use and still leave a Settings object in CurrentSettings.
        key.SetValue("Settings", New Byte() {1, 2, 3})
        Settings.Load()
        Dim fallback As Settings = Settings.CurrentSettings

        Settings.Save()
        Dim saved As Byte() = CType(key.GetValue("Settings"), Byte())
        Settings.Load()

        Assert.NotNull(fallback)
        ' Save must overwrite the planted bytes with its own serialized form.
        Assert.NotEqual({CByte(1), CByte(2), CByte(3)}, saved)
        ' Loading what Save wrote builds a new object instead of keeping the fallback instance.
        Assert.NotSame(fallback, Settings.CurrentSettings)
        Assert.IsType(Of Settings)(Settings.CurrentSettings)
    End Sub

End Class
