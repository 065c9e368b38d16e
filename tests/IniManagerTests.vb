''' <summary>
''' Checks that EndlessChat.IniManager writes values to an INI file and reads them back by section
''' and key, using a temp file path that no test creates beforehand. xUnit builds a new instance for
''' each test, so each test gets its own path.
''' </summary>
Public Class IniManagerTests
    Private ReadOnly ini As New EndlessChat.IniManager
    Private ReadOnly f As String = IO.Path.GetTempPath() & IO.Path.GetRandomFileName()

    <Fact>
    Public Sub WrittenValuesReadBack()
        Assert.True(ini.INI_WriteValueToFile("a", "k", "1", f))
        Assert.True(ini.INI_WriteValueToFile("b", "k", "2", f))
        ' Rewriting key k in section a must leave 3 as the value read back, while section b keeps
        ' 2.
        Assert.True(ini.INI_WriteValueToFile("a", "k", "3", f))
        Assert.Equal("3", ini.INI_ReadValueFromFile("a", "k", "", f))
        Assert.Equal("2", ini.INI_ReadValueFromFile("b", "k", "", f))
    End Sub

    <Fact>
    Public Sub MissingFileSectionOrKeyGivesDefault()
        ' No write has happened yet, so the file itself is absent here.
        Assert.Equal("d", ini.INI_ReadValueFromFile("a", "k", "d", f))
        ini.INI_WriteValueToFile("a", "k", "1", f)
        Assert.Equal("d", ini.INI_ReadValueFromFile("b", "k", "d", f))
        Assert.Equal("d", ini.INI_ReadValueFromFile("a", "j", "d", f))
    End Sub

    <Fact>
    Public Sub WriteToMissingFolderGivesFalse()
        ' Appending "/x" uses the never-created file as a folder, so the write must return False
        ' rather than throw.
        Assert.False(ini.INI_WriteValueToFile("a", "k", "1", f & "/x"))
    End Sub
End Class
