Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithStartDisabledUntilTheSearchFolderExists()
        Dim form As CompressIT = ShowMainForm()
        Try
            Assert.Equal("CompressIT", form.Text)
            Assert.True(form.Visible)
            form.StartFolder_TextBox.Text = Path.Combine(NewFolder(), "fehlt")
            Assert.False(form.Button_Start.Enabled)
            form.StartFolder_TextBox.Text = NewFolder()
            Assert.True(form.Button_Start.Enabled)
        Finally
            form.Close()
        End Try
    End Sub

End Class
