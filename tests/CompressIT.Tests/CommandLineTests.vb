Imports System.Text

''' <summary>
''' Runs a copy of the built program under Mono with command-line switches and inspects the archive,
''' log and folders it leaves. Each test uses its own copy, so one test's log and language files
''' never reach another.
''' </summary>
Public Class CommandLineTests

    <Fact>
    Public Sub LogIsWrittenInUtf16BesideTheProgramAndSwitch0TurnsItOff()
        Dim program As String = CopyOfProgram()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        Dim packed As String = OldFile(Path.Combine(folder, "a.txt"))
        Dim log As String = Path.Combine(program, "CompressIT.log")
        Assert.True(RunProgram(program, "/V:" & folder & " /Z:" & target & " /N:t.zip /Q"))
        ' The log starts with FF FE, the UTF-16 little-endian byte order mark. Each entry holds "
        ' - " followed by its text and ends with Environment.NewLine.
        Assert.Equal({&HFF, &HFE}, File.ReadAllBytes(log).Take(2).Select(Function(b) CInt(b)).ToArray())
        Dim text As String = File.ReadAllText(log, Encoding.Unicode)
        Assert.Contains(" - Automatischer Lauf gestartet" & Environment.NewLine, text)
        Assert.Contains(" - Aktuell zu packende Datei: " & packed & Environment.NewLine, text)
        Assert.Contains(" - 1 von 1 durchsuchten Dateien wurden gezippt." & Environment.NewLine, text)
        Assert.Contains(" - Automatischer Lauf beendet >>> Programm wird geschlossen." & Environment.NewLine, text)

        ' The log is removed first, so its absence after the /0 run proves that switch suppressed
        ' it, while the archive is still written.
        File.Delete(log)
        Assert.True(RunProgram(program, "/V:" & folder & " /Z:" & target & " /N:u.zip /Q /0"))
        Assert.Equal({"a.txt"}, Entries(Path.Combine(target, "u.zip")))
        Assert.False(File.Exists(log))
    End Sub

    <Fact>
    Public Sub SwitchesSetFoldersNamePatternPathsDateAndDeletion()
        Dim program As String = CopyOfProgram()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        ' Ten-day-old files fail the form's default one-month filter, so packing all three shows
        ' that the switches changed the date filter.
        OldFile(Path.Combine(folder, "a.txt"), 10)
        OldFile(Path.Combine(folder, "b.log"), 10)
        OldFile(Path.Combine(folder, "sub", "c.txt"), 10)
        File.WriteAllText(Path.Combine(folder, "new.txt"), "neu")
        ' The name with a space arrives as two pieces, which the program joins again; the empty
        ' pattern falls back to *.*.
        Assert.True(RunProgram(program, "/V:" & folder & " /Z:" & target & " /N:mein archiv.zip /S: /U:Y /R /M:D5 /D:Y /P:N /L:Y /Q"))
        Assert.Equal({"a.txt", "b.log", "sub/c.txt"}, Entries(Path.Combine(target, "mein archiv.zip")))
        ' new.txt, just written, was not packed and is the only entry left. The packed files and
        ' the emptied sub folder were deleted.
        Assert.Equal({Path.Combine(folder, "new.txt")}, Directory.GetFileSystemEntries(folder))
    End Sub

    <Fact>
    Public Sub QuitDoesNotStartWhenAFolderIsMissing()
        Dim program As String = CopyOfProgram()
        Dim target As String = NewFolder()
        ' With a missing start folder the program does not close by itself. RunProgram kills it
        ' after 5 seconds and returns False, and no archive or log appears.
        Assert.False(RunProgram(program, "/V:" & Path.Combine(target, "fehlt") & " /Z:" & target & " /N:t.zip /Q", 5))
        Assert.Empty(Directory.GetFiles(target))
        Assert.False(File.Exists(Path.Combine(program, "CompressIT.log")))
    End Sub

    <Fact>
    Public Sub OneLanguageFileReplacesTheTextsInItsFixedOrder()
        Dim program As String = CopyOfProgram()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        Dim packed As String = OldFile(Path.Combine(folder, "a.txt"))
        ' Each text is taken from the line with its number. For example, the status "1 von 1
        ' durchsuchten Dateien wurden gezippt." becomes "1 L53 1 L54", so L53 replaces "von" and
        ' L54 replaces the rest.
        File.WriteAllLines(Path.Combine(program, "test.lng"), Enumerable.Range(1, 81).Select(Function(line) "L" & line))
        Assert.True(RunProgram(program, "/V:" & folder & " /Z:" & target & " /N:t.zip /Q"))
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Path.Combine(target, "t.zip"))
            Assert.StartsWith("L47 L49 ", zip.Comment)
            Assert.EndsWith(vbCrLf & "L8: " & folder, zip.Comment)
        End Using
        Dim log As String = File.ReadAllText(Path.Combine(program, "CompressIT.log"), Encoding.Unicode)
        Assert.Contains(" - L44" & Environment.NewLine, log)
        Assert.Contains(" - L43: " & packed & Environment.NewLine, log)
        Assert.Contains(" - 1 L53 1 L54" & Environment.NewLine, log)
        Assert.Contains(" - L56" & Environment.NewLine, log)

        ' With two language files the built-in German texts stay.
        File.WriteAllText(Path.Combine(program, "zweite.lng"), "")
        Assert.True(RunProgram(program, "/V:" & folder & " /Z:" & target & " /N:u.zip /Q"))
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Path.Combine(target, "u.zip"))
            Assert.StartsWith("Dieses Archiv wurde durch das Programm CompressIT erstellt ", zip.Comment)
        End Using
    End Sub

End Class
