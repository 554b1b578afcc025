<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared steps of the tests: a fresh temporary folder, files older than the date filter, and the
''' main form shown as the program shows it.
''' </summary>
Friend Module Helpers

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "CompressIT_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes a file whose modification, access and creation times lie days in the past.</summary>
    Friend Function OldFile(ByVal fileName As String, Optional ByVal days As Integer = 70) As String
        Directory.CreateDirectory(Path.GetDirectoryName(fileName))
        File.WriteAllText(fileName, fileName)
        Dim time As Date = Now.AddDays(-days)
        File.SetLastWriteTime(fileName, time)
        File.SetLastAccessTime(fileName, time)
        File.SetCreationTime(fileName, time)
        Return fileName
    End Function

    ''' <summary>Shows the form's default instance, the one My.Application makes the main form.</summary>
    Friend Function ShowMainForm() As CompressIT
        Dim form As CompressIT = Global.CompressIT.My.Forms.CompressIT
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Clicks Start as a user does and lets the form finish its work.</summary>
    Friend Sub ClickStart(ByVal form As CompressIT)
        Assert.True(form.Button_Start.Enabled, "Start ist gesperrt")
        form.Button_Start.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The entry names of an archive, in the order they are stored.</summary>
    Friend Function Entries(ByVal archive As String) As String()
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archive)
            Return zip.Entries.Select(Function(entry) entry.FileName).ToArray()
        End Using
    End Function

End Module
