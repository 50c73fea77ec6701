Imports System.IO
Imports Xunit

''' <summary>INI files through the program's cFileIni, which calls kernel32's profile functions.</summary>
Public Class IniTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder under the temp path, named with a hyphenless GUID, so no two
    ''' tests share an INI file; xUnit builds a new instance for every test, so each one starts with
    ''' no file.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ini" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly Ini As New VectorData.cFileIni()

    ''' <summary>
    ''' xUnit calls Dispose after each test, and the recursive delete removes the folder together
    ''' with the INI written into it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    <Fact>
    Public Sub AKeyWrittenIsReadBackWhateverTheCaseOfItsNames()
        ' The code writes "StartUp" and reads "Startup", and spells the file VectorPro.ini and vectorpro.ini.
        Assert.True(Ini.WriteIniKeyValue(Dir & "\VectorPro.ini", "StartUp", "Wizard", "True"))
        ' "WIZARD" in capitals goes past the code's own spellings; if the names were matched by
        ' case, the default "False" would come back instead.
        Assert.Equal("True", Ini.GetIniKeyValue(Dir & "\vectorpro.ini", "Startup", "WIZARD", "False"))
    End Sub

    <Fact>
    Public Sub AMissingFileSectionOrKeyGivesTheDefault()
        Dim inifile As String = Dir & "\VectorPro.ini"
        ' Here the file does not exist yet; the next two reads cover a present file missing the
        ' section, then a present section missing the key.
        Assert.Equal("COM100", Ini.GetIniKeyValue(inifile, "ClubSensor", "COM_Port_Lazer", "COM100"))
        Ini.WriteIniKeyValue(inifile, "Setup", "Serial", "True")
        Assert.Equal("COM100", Ini.GetIniKeyValue(inifile, "ClubSensor", "COM_Port_Lazer", "COM100"))
        Assert.Equal("COM111", Ini.GetIniKeyValue(inifile, "Setup", "Port", "COM111"))
    End Sub

    <Fact>
    Public Sub RewritingAKeyReplacesItsValueAndKeepsTheOthers()
        Dim inifile As String = Dir & "\VectorPro.ini"
        Ini.WriteIniKeyValue(inifile, "Weather", "Units", "English")
        Ini.WriteIniKeyValue(inifile, "Setup", "Serial", "True")
        Ini.WriteIniKeyValue(inifile, "Weather", "Altitude", "0")
        ' The lower-case names must land on the existing Units entry rather than start a second
        ' section or key.
        Ini.WriteIniKeyValue(inifile, "weather", "units", "Metric")
        Assert.Equal("Metric", Ini.GetIniKeyValue(inifile, "Weather", "Units"))
        Assert.Equal("0", Ini.GetIniKeyValue(inifile, "Weather", "Altitude"))
        Assert.Equal("True", Ini.GetIniKeyValue(inifile, "Setup", "Serial"))
        ' Reading the raw lines shows the value was replaced in place: exactly one line starts
        ' with "Units=".
        Assert.Equal(1, Array.FindAll(File.ReadAllLines(Dir & "/VectorPro.ini"), Function(l) l.StartsWith("Units=")).Length)
    End Sub
End Class
