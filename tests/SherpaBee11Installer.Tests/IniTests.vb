''' <summary>
''' Checks Form1's Name=value file helpers: WriteIni replacing a key where it stands and appending a
''' new one, and ReadIni giving an empty answer for a file that does not exist.
''' </summary>
Public Class IniTests
    <Fact>
    Public Sub WriteIniReplacesAKeyInPlaceAndAppendsAnAbsentOne()
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "ROOTSAMPLEPATH=old" & vbCrLf & "PROGRAMLANGUAGE=fr")
        Form1.WriteIni(file, "ROOTSAMPLEPATH", "new")
        Form1.WriteIni(file, "THEME", "dark")
        ' Line order is kept, and the new key comes last after a CRLF with no line break after it.
        Assert.Equal("ROOTSAMPLEPATH=new" & vbCrLf & "PROGRAMLANGUAGE=fr" & vbCrLf & "THEME=dark", IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub ReadIniOfAMissingFileGivesEmpty()
        RunUi(Sub() Assert.Equal("", Form1.ReadIni(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()), "ROOTSAMPLEPATH")))
    End Sub
End Class
