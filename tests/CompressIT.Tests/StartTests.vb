''' <summary>
''' Checks the main window's input rules. Start is enabled only while the search folder, the target
''' folder and, when splitting is on, the split size are all valid. Each invalid field turns yellow
''' and goes back to white once it is valid. Other options are enabled or disabled by their
''' checkboxes and by the selected tab.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithStartDisabledUntilTheSearchFolderExists()
        WithMainForm(Sub(form)
                         Assert.Equal("CompressIT", form.Text)
                         Assert.True(form.Visible)
                         ' The "fehlt" subpath of a brand-new folder is never created, so this
                         ' path is always missing.
                         form.StartFolder_TextBox.Text = Path.Combine(NewFolder(), "fehlt")
                         Assert.False(form.Button_Start.Enabled)
                         form.StartFolder_TextBox.Text = NewFolder()
                         Assert.True(form.Button_Start.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub StartCheckMarksMissingFoldersAndANonNumericSplitSizeYellow()
        Dim folder As String = NewFolder()
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = Path.Combine(folder, "fehlt")
                         Assert.Equal(Color.Yellow, form.StartFolder_TextBox.BackColor)
                         form.StartFolder_TextBox.Text = folder
                         Assert.Equal(Color.White, form.StartFolder_TextBox.BackColor)

                         ' The target folder is checked the same way as the search folder. A
                         ' missing target alone disables Start, even though the search folder is
                         ' valid here.
                         form.ZielFolder_TextBox.Text = Path.Combine(folder, "fehlt")
                         Assert.Equal(Color.Yellow, form.ZielFolder_TextBox.BackColor)
                         Assert.False(form.Button_Start.Enabled)
                         form.ZielFolder_TextBox.Text = folder
                         Assert.Equal(Color.White, form.ZielFolder_TextBox.BackColor)
                         Assert.True(form.Button_Start.Enabled)

                         ' While splitting is off, a non-numeric size is ignored and Start stays
                         ' enabled. Ticking the checkbox afterwards shows that the check runs
                         ' again when the checkbox changes, not only when the text changes.
                         form.SplitArchive_TextBox.Text = "viel"
                         Assert.True(form.Button_Start.Enabled)
                         form.CheckBox_SplitArchive.Checked = True
                         Assert.Equal(Color.Yellow, form.SplitArchive_TextBox.BackColor)
                         Assert.False(form.Button_Start.Enabled)
                         ' A numeric size clears the yellow mark and re-enables Start within the
                         ' same run.
                         form.SplitArchive_TextBox.Text = "100"
                         Assert.Equal(Color.White, form.SplitArchive_TextBox.BackColor)
                         Assert.True(form.Button_Start.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub OptionRulesFollowTheirCheckboxesAndTheTab()
        WithMainForm(Sub(form)
                         ' The checkbox is set to False first and then True, so the test covers
                         ' both directions whatever the default state is.
                         form.CheckBox_DeleteFiles.Checked = False
                         Assert.False(form.CheckBox_RecycleBin.Enabled)
                         Assert.False(form.CheckBox_DeleteUnusedFolders.Enabled)
                         form.CheckBox_DeleteFiles.Checked = True
                         Assert.True(form.CheckBox_RecycleBin.Enabled)
                         Assert.True(form.CheckBox_DeleteUnusedFolders.Enabled)

                         form.CheckBox_SplitArchive.Checked = True
                         Assert.True(form.SplitArchive_TextBox.Enabled)
                         form.CheckBox_SplitArchive.Checked = False
                         Assert.False(form.SplitArchive_TextBox.Enabled)

                         ' By default item 2 (no paths) is checked. Turning subfolders on moves
                         ' the selection to item 1 (relative paths).
                         Assert.True(form.CheckedListBox_Path.GetItemChecked(2))
                         form.CheckBox_SubFolder.Checked = True
                         Assert.True(form.CheckedListBox_Path.GetItemChecked(1))
                         Assert.False(form.CheckedListBox_Path.GetItemChecked(2))

                         ' Switching to the second tab forces item 2 and disables
                         ' DeleteUnusedFolders, even though DeleteFiles is still checked from
                         ' earlier in this test.
                         form.TabControl_Ziel.SelectedIndex = 1
                         Assert.Equal({False, False, True}, Enumerable.Range(0, 3).Select(Function(i) form.CheckedListBox_Path.GetItemChecked(i)).ToArray())
                         Assert.False(form.CheckBox_DeleteUnusedFolders.Enabled)
                     End Sub)
    End Sub

End Class
