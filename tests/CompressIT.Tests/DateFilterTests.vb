''' <summary>
''' Checks the date filter: a file is packed only if each checked date (modification, last access or
''' creation) lies before its picker. The pickers are set to 60, 30 and 30 days ago. The theory runs
''' once per combination of checked boxes over six files whose names give their ages. Worked case
''' MA: modified before 60 days leaves m70a10 and m70a45, and accessed before 30 days keeps only
''' m70a45. With no box checked, all six are packed.
''' </summary>
Public Class DateFilterTests

    ' Names give the days since the last modification and the last access. On Mono under Linux the
    ' creation time is the earlier of modification and status change, so it follows modification.
    Private Shared ReadOnly Names As String() = {"m70a10", "m70a45", "m45a10", "m45a45", "m10a45", "m10a10"}

    <Theory>
    <InlineData("", "m10a10 m10a45 m45a10 m45a45 m70a10 m70a45")>
    <InlineData("M", "m70a10 m70a45")>
    <InlineData("A", "m10a45 m45a45 m70a45")>
    <InlineData("C", "m45a10 m45a45 m70a10 m70a45")>
    <InlineData("MA", "m70a45")>
    <InlineData("MC", "m70a10 m70a45")>
    <InlineData("AC", "m45a45 m70a45")>
    <InlineData("MAC", "m70a45")>
    Public Sub EveryCheckedDateMustLieBeforeItsPicker(ByVal checkedDates As String, ByVal packed As String)
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        For Each name As String In Names
            ' Characters 2–3 of the name give the days since modification and characters 5–6 the
            ' days since access. For example, m45a10 was modified 45 and accessed 10 days ago.
            OldFile(Path.Combine(folder, name), CInt(name.Substring(1, 2)), CInt(name.Substring(4, 2)))
        Next
        WithMainForm(Sub(form)
                         Assert.True(form.CheckBox_DateLastModify.Checked)
                         Assert.Equal(Now.AddMonths(-1).Date, form.DateTimePicker_LastModify.Value.Date)
                         form.CheckBox_DateLastModify.Checked = checkedDates.Contains("M")
                         form.CheckBox_DateLastAccess.Checked = checkedDates.Contains("A")
                         form.CheckBox_DateCreated.Checked = checkedDates.Contains("C")
                         Assert.Equal(checkedDates.Contains("A"), form.DateTimePicker_LastAccess.Enabled)
                         form.DateTimePicker_LastModify.Value = Now.AddDays(-60)
                         form.DateTimePicker_LastAccess.Value = Now.AddDays(-30)
                         form.DateTimePicker_Created.Value = Now.AddDays(-30)
                         form.StartFolder_TextBox.Text = folder
                         form.ZielFolder_TextBox.Text = target
                         form.ZIPFileName_TextBox.Text = "t.zip"
                         ClickStart(form)
                     End Sub)
        Assert.Equal(packed, String.Join(" ", Entries(Path.Combine(target, "t.zip"))))
    End Sub

End Class
