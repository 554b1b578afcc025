' Runs a whole archiving job from the Start button's click handler and reads every setting
' straight from the form's controls. Files in the start folder that match the search pattern pass
' optional date limits and go to CurrentFileZipper, which works on the DotNetZip archive held in
' the shared field My_Zipper. The tab and the combo box choose between one archive for everything,
' one archive per file, or one archive per folder. An optional second pass then deletes files
' listed in My_FilesZipped and, in single-archive mode, folders with no files left. The shared
' counters are reset at the start and feed the closing log line and status text, and every error
' goes through one handler that skips, retries or jumps to a common exit that restores the form.
Option Explicit On

Imports System.IO
Imports Ionic.Zip

Partial Public Class CompressIT
    Inherits System.Windows.Forms.Form

    Private Sub Button_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start.Click

        ' Every run-time error raised here goes to the ERR_Button_Start block, and so does one
        ' passed up from a called procedure that has no handler of its own. That block decides
        ' between Resume Next, Resume and the common exit.
        On Error GoTo ERR_Button_Start
        ' MyFile receives the full paths that Directory.GetFiles returns and is the loop variable
        ' of every file loop below.
        Dim MyFile As String
        ' scan is used only in per-folder mode, as the position within the current folder that
        ' drives the bar.
        Dim scan As Integer

        ' In auto-quit mode the start of the run is logged, matching the entry written at the
        ' common exit just before the form closes.
        If My_AutoQuit Then
            WriteLogFile(Now & " - " & My_LogFileAutomaticStart_Text)
        End If

        ' The Start button is disabled and hidden so that a second click cannot begin an
        ' overlapping run while this handler is busy.
        Button_Start.Enabled = False
        Button_Start.Visible = False
        StatusLabel.Text = My_Status_Running
        ProgressBar.Value = 0
        ProgressBar.Visible = True
        ProgressBar_Label.Text = My_ProgressBarFileFind_Text
        ProgressBar_Label.Visible = True
        ' The whole job runs synchronously on the UI thread inside this handler, so Refresh forces
        ' the new status, bar and label to paint before the first long directory scan starts.
        Me.Refresh()

        ' The counters and the list of archived paths are shared fields, so they are cleared here;
        ' otherwise totals and the deletion test would include files from an earlier run.
        My_FileCount = 0
        My_FileCountFound = 0
        My_FileCountZipped = 0
        My_FilesZipped.Clear()
        'Single Zip File
        If TabControl_Ziel.SelectedIndex = 0 Then
            ' The archive path joins the target folder and the entered name with the platform
            ' separator and adds no extension, e.g. folder D:\Backup and name Docs.zip give
            ' D:\Backup\Docs.zip.
            My_ArchivFile = ZielFolder_TextBox.Text & Path.DirectorySeparatorChar & ZIPFileName_TextBox.Text
            ' An existing archive is opened and extended unless Replace is ticked. With Replace
            ' ticked, or when no file exists yet, a fresh ZipFile is built, and Save then writes
            ' it over any old file.
            If File.Exists(My_ArchivFile) And CheckBox_Replace.Checked = False Then
                My_Zipper = ZipFile.Read(My_ArchivFile)
                My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentUpdate_Text & " " & Date.Now.ToString("G")
            Else
                My_Zipper = New ZipFile
                My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")
            End If
            If CheckBox_SubFolder.Checked Then     'Subfolder mit enthalten
                ' With subfolders ticked, GetFiles walks the whole tree below the start folder.
                ' For Each takes the array once, so files written during the loop are not visited.
                For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.AllDirectories)
                    ' The archive itself and the program's log file are left out, and both checks
                    ' are exact, case-sensitive string comparisons with the path GetFiles
                    ' returned. My_FileCount counts every other name match, whether or not its
                    ' dates pass.
                    If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" Then
                        My_FileCount += 1
                        ' The eight branches cover every combination of the three date check
                        ' boxes. Each ticked box requires its file time (last write, last access
                        ' or creation) to be earlier than its picker, and an unticked box sets no
                        ' limit. Example: with only Last modify ticked, a file written before the
                        ' picker's value reaches the write-only branch and is archived, while one
                        ' written later matches no branch and is skipped. VB's And does not
                        ' short-circuit, so each branch that is tested reads all the file times it
                        ' names.
                        If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        End If
                    End If
                    ' The bar shows counted files as a percent of all pattern matches, and
                    ' GetFiles runs again on every pass to get that total. VB's / yields a Double
                    ' that is rounded when stored in Value, e.g. 1 of 3 files gives 33.33, shown
                    ' as 33. The body runs only when the first listing found a file.
                    ProgressBar.Value = (My_FileCount * 100) / Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.AllDirectories).Length
                Next

            Else
                ' Without subfolders only the start folder's own files are listed; the body is
                ' otherwise the same as in the recursive loop.
                For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly)
                    If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" Then
                        My_FileCount += 1
                        If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        End If
                    End If
                    ProgressBar.Value = (My_FileCount * 100) / Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly).Length
                Next
            End If

            ' This replaces the comment set when the archive was opened, so even an updated
            ' archive carries the create text, followed on a second line by the start folder
            ' caption and path.
            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G") & vbCrLf & StartFolder_Label.Text & ": " & StartFolder_TextBox.Text

            ' The split size box is read as kilobytes: an entry of 2048 gives segments of
            ' 2,097,152 bytes. A non-numeric entry makes CDbl raise an error, which reaches the
            ' general prompt in the handler.
            If CheckBox_SplitArchive.Checked Then
                My_Zipper.MaxOutputSegmentSize = CDbl(SplitArchive_TextBox.Text) * 1024
            End If
            ProgressBar.Value = 0
            ProgressBar.Refresh()
            ' Nothing is written when the archive holds no entries, so a run in which no file
            ' passed leaves no new empty archive. An opened existing archive already has entries
            ' and is rewritten even if nothing was added. While Save writes, SaveProgress events
            ' go to My_SaveProgress, and Using disposes the ZipFile afterwards.
            If My_Zipper.Count > 0 Then
                Using My_Zipper
                    AddHandler My_Zipper.SaveProgress, AddressOf Me.My_SaveProgress
                    My_Zipper.Save(My_ArchivFile)
                End Using
            End If
            ' In this mode the found count is simply the name-match count of the single pass.
            My_FileCountFound = My_FileCount

            'Multiple Zip Files
        ElseIf TabControl_Ziel.SelectedIndex = 1 Then


            ' Index 0 builds one archive per file and index 1 one archive per folder. Any other
            ' index archives nothing and goes straight on to the deletion check.
            If SingleZIP_ComboBox.SelectedIndex = 0 Then
                If CheckBox_SubFolder.Checked Then     'Subfolder mit enthalten

                    For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.AllDirectories)
                        ' Each file gets its own archive beside it, named by appending .zip to the
                        ' full name, e.g. C:\Data\report.txt becomes C:\Data\report.txt.zip.
                        My_ArchivFile = MyFile & ".zip"
                        ' The archive is opened or created for every listed file, before the
                        ' exclusion test, so My_Zipper is replaced on each pass.
                        If File.Exists(My_ArchivFile) And CheckBox_Replace.Checked = False Then
                            My_Zipper = ZipFile.Read(My_ArchivFile)
                            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentUpdate_Text & " " & Date.Now.ToString("G")
                        Else
                            My_Zipper = New ZipFile
                            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")
                        End If

                        ' This overwrites the comment set just above, so every archive saved in
                        ' this mode carries the create text, even one that was opened to be
                        ' updated.
                        My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")
                        If CheckBox_SplitArchive.Checked Then
                            My_Zipper.MaxOutputSegmentSize = CDbl(SplitArchive_TextBox.Text) * 1024
                        End If
                        ' Besides the archive path and the log file, this skips any file whose
                        ' last four characters are .zip in any letter case, so archives already
                        ' present when the list was taken are not packed again. Archives written
                        ' during this loop are never visited, because the file list was taken
                        ' before the loop began.
                        If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" And Microsoft.VisualBasic.Right(MyFile, 4).ToUpper <> ".ZIP" Then

                            My_FileCount += 1
                            If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                                CurrentFileZipper(MyFile)
                            ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                CurrentFileZipper(MyFile)
                            ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            End If
                        End If
                        ' Each per-file archive is saved and disposed inside the loop, before the
                        ' next pass replaces My_Zipper, and only when it holds at least one entry.
                        If My_Zipper.Count > 0 Then
                            Using My_Zipper
                                AddHandler My_Zipper.SaveProgress, AddressOf Me.My_SaveProgress
                                My_Zipper.Save(My_ArchivFile)
                            End Using
                        End If
                        ' The denominator counts every listed file, including skipped .zip files,
                        ' while the numerator counts only the files that were not excluded.
                        ProgressBar.Value = (My_FileCount * 100) / Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.AllDirectories).Length
                    Next

                Else
                    ' The same per-file flow runs here, limited to the start folder's own files.
                    For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly)
                        My_ArchivFile = MyFile & ".zip"
                        If File.Exists(My_ArchivFile) And CheckBox_Replace.Checked = False Then
                            My_Zipper = ZipFile.Read(My_ArchivFile)
                            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentUpdate_Text & " " & Date.Now.ToString("G")
                        Else
                            My_Zipper = New ZipFile
                            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")
                        End If
                        My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")
                        If CheckBox_SplitArchive.Checked Then
                            My_Zipper.MaxOutputSegmentSize = CDbl(SplitArchive_TextBox.Text) * 1024
                        End If

                        ' The exclusions are the same as in the recursive per-file loop, including
                        ' the .zip test.
                        If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" And Microsoft.VisualBasic.Right(MyFile, 4).ToUpper <> ".ZIP" Then

                            My_FileCount += 1
                            If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                                CurrentFileZipper(MyFile)
                            ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                CurrentFileZipper(MyFile)
                            ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                CurrentFileZipper(MyFile)
                            ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                                CurrentFileZipper(MyFile)
                            End If
                        End If
                        If My_Zipper.Count > 0 Then
                            Using My_Zipper
                                AddHandler My_Zipper.SaveProgress, AddressOf Me.My_SaveProgress
                                My_Zipper.Save(My_ArchivFile)
                            End Using
                        End If
                        ProgressBar.Value = (My_FileCount * 100) / Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly).Length
                    Next
                End If

                ' My_FileCountFound takes the count from whichever loop ran, and the bar is then
                ' cleared for the deletion pass or the exit.
                My_FileCountFound = My_FileCount
                ProgressBar.Value = 0
                ProgressBar.Refresh()

            ElseIf SingleZIP_ComboBox.SelectedIndex = 1 Then    'Subfolder mit eingebaut
                ' PathParts holds a folder path split at the separator, and its last element
                ' becomes the archive name.
                Dim PathParts() As String
                If CheckBox_SubFolder.Checked Then
                    ' scan counts every file listed in the current folder, excluded ones included,
                    ' and drives the bar for that folder alone.
                    scan = 0
                    ' Every folder below the start folder, at any depth, gets its own archive
                    ' holding only the files directly inside it. The start folder itself is
                    ' handled after this block.
                    For Each MySubFolder As String In Directory.GetDirectories(StartFolder_TextBox.Text, "*", System.IO.SearchOption.AllDirectories)
                        PathParts = Split(MySubFolder, Path.DirectorySeparatorChar)
                        ' The archive sits inside the folder and is named after it, e.g.
                        ' C:\Data\Photos becomes C:\Data\Photos\Photos.zip.
                        My_ArchivFile = MySubFolder & Path.DirectorySeparatorChar & PathParts(PathParts.Length - 1) & ".zip"
                        If File.Exists(My_ArchivFile) And CheckBox_Replace.Checked = False Then
                            My_Zipper = ZipFile.Read(My_ArchivFile)
                            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentUpdate_Text & " " & Date.Now.ToString("G")
                        Else
                            My_Zipper = New ZipFile
                            My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")
                        End If
                        ' TopDirectoryOnly keeps a folder's files out of its parent's archive,
                        ' since each nested folder gets its own archive from the outer loop.
                        For Each MyFile In Directory.GetFiles(MySubFolder, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly)
                            ' The split size is set again for each listed file, with the same
                            ' kilobyte value on every pass.
                            If CheckBox_SplitArchive.Checked Then
                                My_Zipper.MaxOutputSegmentSize = CDbl(SplitArchive_TextBox.Text) * 1024
                            End If

                            ' Unlike the per-file mode, this test excludes no .zip files other
                            ' than this folder's own archive.
                            If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" Then
                                My_FileCount += 1
                                If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                                    CurrentFileZipper(MyFile)
                                ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                                    CurrentFileZipper(MyFile)
                                ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                    CurrentFileZipper(MyFile)
                                ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                    CurrentFileZipper(MyFile)
                                ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                                    CurrentFileZipper(MyFile)
                                ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                                    CurrentFileZipper(MyFile)
                                ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                                    CurrentFileZipper(MyFile)
                                ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                                    CurrentFileZipper(MyFile)
                                End If


                            End If
                            ' The bar uses scan before it is incremented, so it runs from 0 up to
                            ' just below 100 for each folder, e.g. four files give 0, 25, 50 and
                            ' 75.
                            ProgressBar.Value = (scan * 100) / Directory.GetFiles(MySubFolder, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly).Length
                            scan += 1
                        Next
                        ' Resetting scan restarts the bar at zero for the next folder.
                        scan = 0
                        ' Each folder's archive is written only when it holds entries and is
                        ' disposed before the next folder creates a new one.
                        If My_Zipper.Count > 0 Then
                            Using My_Zipper
                                AddHandler My_Zipper.SaveProgress, AddressOf Me.My_SaveProgress

                                My_Zipper.Save(My_ArchivFile)
                            End Using
                        End If

                    Next
                    ProgressBar.Value = 0
                    ProgressBar.Refresh()
                    ' Files counted across all subfolders are added to the found total.
                    ' My_FileCount restarts at zero so that the start-folder pass below adds only
                    ' its own files.
                    My_FileCountFound = My_FileCountFound + My_FileCount
                    My_FileCount = 0
                Else    'Kein Subfolder mit enthalten
                    'Archiv Name = letzter Folder
                End If

                ' The start folder always gets an archive too, whether or not subfolders were
                ' processed, named after its last path part. A trailing separator leaves an empty
                ' last element, so the part before it is used: C:\Data\ splits into C:, Data and
                ' an empty string. Both C:\Data\ and C:\Data therefore yield C:\Data\Data.zip.
                PathParts = Split(StartFolder_TextBox.Text, Path.DirectorySeparatorChar)
                If Microsoft.VisualBasic.Right(StartFolder_TextBox.Text, 1) = Path.DirectorySeparatorChar Then
                    My_ArchivFile = StartFolder_TextBox.Text & PathParts(PathParts.Length - 2) & ".zip"
                Else
                    My_ArchivFile = StartFolder_TextBox.Text & Path.DirectorySeparatorChar & PathParts(PathParts.Length - 1) & ".zip"
                End If

                If File.Exists(My_ArchivFile) And CheckBox_Replace.Checked = False Then
                    My_Zipper = ZipFile.Read(My_ArchivFile)
                    My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentUpdate_Text & " " & Date.Now.ToString("G")
                Else
                    My_Zipper = New ZipFile
                    My_Zipper.Comment = My_ZipComment_Text & " " & My_ZipCommentCreate_Text & " " & Date.Now.ToString("G")

                End If

                ' Only the start folder's direct files go into this archive; files in its
                ' subfolders belong to their own folder archives.
                For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly)
                    If CheckBox_SplitArchive.Checked Then
                        My_Zipper.MaxOutputSegmentSize = CDbl(SplitArchive_TextBox.Text) * 1024
                    End If

                    ' Here too only the archive itself and the log file are excluded.
                    If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" Then
                        My_FileCount += 1
                        If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileZipper(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileZipper(MyFile)
                        End If


                    End If
                    ' The percent is taken over the start folder's direct pattern matches,
                    ' re-listed on every pass.
                    ProgressBar.Value = (My_FileCount * 100) / Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly).Length
                Next
                ' As with the folder archives, the start folder's archive is saved only when it
                ' holds entries.
                If My_Zipper.Count > 0 Then
                    Using My_Zipper
                        AddHandler My_Zipper.SaveProgress, AddressOf Me.My_SaveProgress

                        My_Zipper.Save(My_ArchivFile)
                    End Using
                End If
                ' Adding rather than assigning keeps the subfolder total from above. Without
                ' subfolders, My_FileCount still holds only this pass, because it was reset at the
                ' start of the run.
                My_FileCountFound = My_FileCountFound + My_FileCount
                ProgressBar.Value = 0
                ProgressBar.Refresh()

            End If

        End If

        ' Deletion is a separate pass. It lists the files again and applies the same name and date
        ' rules as archiving, and deletes only files that went into an archive in this run, so the
        ' new archives, their split segments and files left out stay.
        If CheckBox_DeleteFiles.Checked Then
            ' The bar label and the status line both switch to the deletion text while this pass
            ' runs.
            ProgressBar_Label.Text = My_StatusDeleteFiles_Text
            StatusLabel.Text = My_StatusDeleteFiles_Text
            ' My_FileCount is reused as a plain position counter for the deletion bar; the found
            ' total was already stored.
            My_FileCount = 0
            If CheckBox_SubFolder.Checked Then
                ' The total is taken once before the loop, and every listed file is counted
                ' whether deleted or not, so the bar reaches 100, e.g. 50 of 200 files shows 25.
                Dim FileTotal As Integer = Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.AllDirectories).Length
                For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.AllDirectories)
                    ' My_ArchivFile holds only the last archive path assigned during archiving, so
                    ' in the per-file and per-folder modes this test matches just that one path. A
                    ' file is deleted only if the archived list also contains its exact path
                    ' string.
                    If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" And My_FilesZipped.Contains(MyFile) Then
                        ' The same eight-branch date filter runs again with the file times read
                        ' now, so a file must pass it here as well as appear in the archived list.
                        If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                            CurrentFileDeleter(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileDeleter(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        End If
                    End If
                    ' The counter advances for every listed file, including skipped ones.
                    My_FileCount += 1
                    ProgressBar.Value = (My_FileCount * 100) / FileTotal
                Next
            Else
                'Kein Subfolder
                Dim FileTotal As Integer = Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly).Length
                ' Only the start folder's direct files are considered, with the same checks as the
                ' recursive branch.
                For Each MyFile In Directory.GetFiles(StartFolder_TextBox.Text, SuchString_TextBox.Text, System.IO.SearchOption.TopDirectoryOnly)
                    If MyFile <> My_ArchivFile And MyFile <> My.Application.Info.DirectoryPath & "\CompressIT.log" And My_FilesZipped.Contains(MyFile) Then
                        If File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked = True And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked = True And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked = True Then
                            CurrentFileDeleter(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileDeleter(MyFile)
                        ElseIf File.GetLastWriteTime(MyFile) < DateTimePicker_LastModify.Value And CheckBox_DateLastModify.Checked And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And File.GetLastAccessTime(MyFile) < DateTimePicker_LastAccess.Value And CheckBox_DateLastAccess.Checked And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And File.GetCreationTime(MyFile) < DateTimePicker_Created.Value And CheckBox_DateCreated.Checked Then
                            CurrentFileDeleter(MyFile)
                        ElseIf CheckBox_DateLastModify.Checked = False And CheckBox_DateLastAccess.Checked = False And CheckBox_DateCreated.Checked = False Then
                            CurrentFileDeleter(MyFile)
                        End If
                    End If
                    My_FileCount += 1
                    ProgressBar.Value = (My_FileCount * 100) / FileTotal
                Next
            End If
            ' Folders are only removed after a single-archive run with Delete unused folders and
            ' subfolders both ticked.
            If CheckBox_DeleteUnusedFolders.Checked And CheckBox_SubFolder.Checked = True And TabControl_Ziel.SelectedIndex = 0 Then
                ProgressBar_Label.Text = My_StatusDeleteFolder_Text
                ProgressBar_Label.Refresh()
                Dim Top As New DirectoryInfo(StartFolder_TextBox.Text)
                ' The folder list is taken once, before any folder is deleted.
                Dim Subdirectories As DirectoryInfo() = Top.GetDirectories("*", _
                    SearchOption.AllDirectories)
                Dim Subdirectory As DirectoryInfo
                For Each Subdirectory In Subdirectories
                    ' A folder removed earlier in this loop takes its subfolders with it, and they
                    ' may still be in the list, so they are checked for existence first.
                    If Directory.Exists(Subdirectory.FullName) Then
                        ' A folder counts as unused when no file exists anywhere beneath it. The
                        ' deletion is logged first, and Delete(True) then removes the folder
                        ' together with its empty subfolders.
                        Dim files As String() = Directory.GetFiles(Subdirectory.FullName, "*", _
                            SearchOption.AllDirectories)
                        If files.Length = 0 Then
                            WriteLogFile(Now & " - " & My_StatusDeleteFolder1_Text & ": " & Subdirectory.FullName)
                            Subdirectory.Delete(True)
                        End If
                    End If
                Next
                ' After the subfolders, the start folder itself is removed when no file at all
                ' remains below it. Directory.Delete without the recursive flag succeeds only on a
                ' folder with no subfolders either, and by this point the loop above has removed
                ' any that held no files.
                Dim dat_files As String() = Directory.GetFiles(StartFolder_TextBox.Text, "*", _
                       SearchOption.AllDirectories)
                If dat_files.Length = 0 Then
                    WriteLogFile(Now & " - " & My_StatusDeleteFolder1_Text & ": " & StartFolder_TextBox.Text)
                    Directory.Delete(StartFolder_TextBox.Text)
                End If
            Else
                ' Without subfolders ticked, only the start folder is considered, though its files
                ' are still counted at every depth. If it has no files but still has subfolders,
                ' the non-recursive Delete raises an IOException, which goes to the handler.
                If CheckBox_DeleteUnusedFolders.Checked And TabControl_Ziel.SelectedIndex = 0 Then
                    ProgressBar_Label.Text = My_StatusDeleteFolder_Text
                    ProgressBar_Label.Refresh()
                    Dim dat_files As String() = Directory.GetFiles(StartFolder_TextBox.Text, "*", _
                       SearchOption.AllDirectories)
                    If dat_files.Length = 0 Then
                        WriteLogFile(Now & " - " & My_StatusDeleteFolder1_Text & ": " & StartFolder_TextBox.Text)
                        Directory.Delete(StartFolder_TextBox.Text)
                    End If
                End If
            End If

        End If

        ' The log line gives the zipped count and the found count, each followed by its text
        ' field, so the run's result is recorded even in auto-quit mode.
        WriteLogFile(Now & " - " & My_FileCountZipped & " " & My_LogFileVon_Text & " " & My_FileCountFound & " " & My_LogFileZipped_Text)


        ' The same summary stays on the status line after the form is reset below.
        StatusLabel.Text = My_FileCountZipped & " " & My_LogFileVon_Text & " " & My_FileCountFound & " " & My_LogFileZipped_Text

' This is the common exit, reached after a normal run, from the file-size error and on Abort. It restores
' the form for the next run.
END_Button_Start:
        ' The text-changed handler and StartFreigabe are called directly, with a string passed as
        ' sender and the click's event args.
        ZIPFileName_TextBox_TextChanged("Start_Button", e)
        ProgressBar.Value = 0
        ProgressBar.Visible = False
        ProgressBar_Label.Text = My_StatusReady_Text
        ProgressBar_Label.Visible = False
        Button_Start.Enabled = True
        Button_Start.Visible = True
        StartFreigabe("Startverzeichnis gelöscht", e)

        ' In auto-quit mode the exit is logged and the form closed. Close does not leave this
        ' method, so control then falls through into the error block below.
        If My_AutoQuit Then
            WriteLogFile(Now & " - " & My_StatusAutorunExit_Text)
            Me.Close()
        End If


' A normal run also reaches this label by falling through, so the block acts only when an error is
' pending.
ERR_Button_Start:

        If Err.Number <> 0 Then
            ' Error 5 whose message reports an entry already in the archive is passed over with
            ' Resume Next, so a file already in an opened archive does not stop the run. The match
            ' uses Like on the exception's message text, so a message worded differently goes to
            ' the general prompt instead.
            If Err.Number = 5 And Err.Description Like "The entry '*' already exists in the zip archive." Then
                Resume Next
            End If

            ' Error 5 reporting a size above the maximum gets a message box that suggests the
            ' split option, leaves the size error on the status line and ends the run at the
            ' common exit.
            If Err.Number = 5 And Err.Description Like "Compressed or Uncompressed size*maximum value*" Then
                MsgBox(My_ErrorFileSize_Text & vbCrLf & vbCrLf & My_ErrorFileOptionSplit_Text, MsgBoxStyle.Exclamation, "CompressIT Fehlermeldung")
                StatusLabel.Text = My_ErrorFileSize_Text
                ' Clearing the error matters because control falls into this block again after the
                ' exit code, and a pending error would be handled a second time.
                Err.Clear()
                GoTo END_Button_Start
            End If

            ' For any other error, Retry repeats the failing statement and Ignore goes on with the
            ' next one. Abort ends the run at the common exit, like the file-size error.
            Dim MyErrorMessage As MsgBoxResult = MsgBox(My_ErrorInModul & "Button_Start" & My_ErrorNumber & ":" & " " & Err.Number & "; " & My_ErrorDescription & ":" & " " & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.AbortRetryIgnore, My_ErrorInModul & " " & "ButtonStart")
            ' Resume runs the failing statement again; if the cause remains, the same prompt
            ' appears again.
            If MyErrorMessage = MsgBoxResult.Retry Then
                Resume
            End If
            ' Ignore continues after the statement that failed in this method; if that was a call,
            ' execution continues after the call.
            If MyErrorMessage = MsgBoxResult.Ignore Then
                Resume Next
            End If
            ' Abort clears the error for the same reason as the size error, so the fall-through
            ' after the exit code passes this block silently.
            Err.Clear()
            GoTo END_Button_Start
        End If

    End Sub

End Class
