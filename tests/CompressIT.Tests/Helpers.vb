<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared steps of the tests: a fresh temporary folder, files older than the date filter, the main
''' form shown as the program shows it, and the built program run in a copy of its folder.
''' </summary>
Friend Module Helpers

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "CompressIT_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes a file last modified and last accessed the given number of days ago.</summary>
    Friend Function OldFile(ByVal fileName As String, Optional ByVal modifiedDaysAgo As Integer = 70, Optional ByVal accessedDaysAgo As Integer = 70) As String
        Directory.CreateDirectory(Path.GetDirectoryName(fileName))
        File.WriteAllText(fileName, fileName)
        File.SetLastWriteTime(fileName, Now.AddDays(-modifiedDaysAgo))
        File.SetLastAccessTime(fileName, Now.AddDays(-accessedDaysAgo))
        Return fileName
    End Function

    ''' <summary>Writes 150 KB of random bytes, more than two 64 KB segments, last modified long ago.</summary>
    Friend Sub BigOldFile(ByVal fileName As String)
        Dim data(150 * 1024 - 1) As Byte
        Call New Random(7).NextBytes(data)
        File.WriteAllBytes(fileName, data)
        File.SetLastWriteTime(fileName, Now.AddDays(-70))
    End Sub

    ''' <summary>The names of the files without their folders, sorted.</summary>
    Friend Function FileNames(ByVal files As String()) As String()
        Return files.Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    ''' <summary>
    ''' Shows the form's default instance, the one My.Application makes the main form, runs the
    ''' steps on it and closes it.
    ''' </summary>
    Friend Sub WithMainForm(ByVal steps As Action(Of CompressIT))
        Dim form As CompressIT = Global.CompressIT.My.Forms.CompressIT
        form.Show()
        Application.DoEvents()
        Try
            steps(form)
        Finally
            form.Close()
        End Try
    End Sub

    ''' <summary>Clicks Start as a user does and lets the form finish its work.</summary>
    Friend Sub ClickStart(ByVal form As CompressIT)
        Assert.True(form.Button_Start.Enabled, "Start ist gesperrt")
        form.Button_Start.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Selects an item of the path list and clicks it, as a user does.</summary>
    Friend Sub ClickItem(ByVal list As CheckedListBox, ByVal index As Integer)
        list.SelectedIndex = index
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ''' <summary>Answers the next modal dialog, such as an error message box, with the given button.</summary>
    Friend Sub AnswerDialog(ByVal answer As DialogResult)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms
                                       If dialog.Modal Then
                                           timer.Dispose()
                                           dialog.DialogResult = answer
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>The entry names of an archive, sorted.</summary>
    Friend Function Entries(ByVal archive As String) As String()
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(archive)
            Return zip.EntryFileNames.OrderBy(Function(name) name).ToArray()
        End Using
    End Function

    ''' <summary>A copy of the built program's folder, where its log and language file live.</summary>
    Friend Function CopyOfProgram() As String
        Dim program As String = New Uri(GetType(CompressIT).Assembly.CodeBase).LocalPath
        Dim folder As String = NewFolder()
        For Each name As String In Directory.GetFiles(Path.GetDirectoryName(program), "*.dll").Where(Function(f) Path.GetFileName(f) = "DotNetZip.dll" Or Path.GetFileName(f).StartsWith("System.")).Concat({program})
            File.Copy(name, Path.Combine(folder, Path.GetFileName(name)))
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Starts the copied program under Mono with the switches and tells whether it closed by itself
    ''' within the given time; one still open then is ended.
    ''' </summary>
    Friend Function RunProgram(ByVal programFolder As String, ByVal switches As String, Optional ByVal seconds As Integer = 30) As Boolean
        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(programFolder, "CompressIT.exe") & """ " & switches) With {.UseShellExecute = False})
            If program.WaitForExit(seconds * 1000) Then Return True
            program.Kill()
            program.WaitForExit()
            Return False
        End Using
    End Function

End Module
