Imports Xunit

''' <summary>
''' The folder rules that Register and Unregister rest on. windir comes from the test command.
''' </summary>
Public Class dotNetVersionTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so windir is read once per test, from whatever
    ''' the test command set.
    ''' </summary>
    Private ReadOnly windir As String = Environment.GetEnvironmentVariable("windir")

    <Theory>
    <InlineData(dotNetVersion.versionNumberEnum.v1, "v1.0.3705")>
    <InlineData(dotNetVersion.versionNumberEnum.v11, "v1.1.4322")>
    <InlineData(dotNetVersion.versionNumberEnum.v2, "v2.0.50727")>
    Public Sub pathToInstallFolder_NamesEachVersionsFolder(version As dotNetVersion.versionNumberEnum, folder As String)
        Dim selected As New dotNetVersion(version, dotNetVersion.ArchEnum.x32bit)
        ' Each expected path is built as windir, then \Microsoft.NET\Framework\, then the
        ' version's folder name.
        Assert.Equal(windir & "\Microsoft.NET\Framework\" & folder, selected.pathToInstallFolder)
    End Sub

    <Fact>
    Public Sub pathToInstallFolder_TakesFramework64WhenArchitectureChangesAfterConstruction()
        Dim selected As New dotNetVersion(dotNetVersion.versionNumberEnum.v2, dotNetVersion.ArchEnum.x32bit)
        Assert.Equal(windir & "\Microsoft.NET\Framework\v2.0.50727", selected.pathToInstallFolder)
        ' The same object must switch to Framework64 here, so pathToInstallFolder has to be worked
        ' out on each read, not fixed in the constructor.
        selected.architecture = dotNetVersion.ArchEnum.x64bit
        Assert.Equal(windir & "\Microsoft.NET\Framework64\v2.0.50727", selected.pathToInstallFolder)
    End Sub

    <Fact>
    Public Sub doesRegasmExist_IsFalseFor10AndTrueFor20()
        ' Both results depend on what the windir that the test command supplies holds, not on the
        ' version enum alone.
        Assert.False(New dotNetVersion(dotNetVersion.versionNumberEnum.v1, dotNetVersion.ArchEnum.x32bit).doesRegasmExist())
        Assert.True(New dotNetVersion(dotNetVersion.versionNumberEnum.v2, dotNetVersion.ArchEnum.x32bit).doesRegasmExist())
    End Sub

End Class
