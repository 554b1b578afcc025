Public Class MenuTests

    <Fact>
    Public Sub InfoOpensTheAboutBoxAndOkClosesIt_BeendenClosesTheWindow()
        Dim form As CompressIT = ShowMainForm()
        form.Menue_Info.PerformClick()
        Application.DoEvents()
        Dim about As AboutBox = Global.CompressIT.My.Forms.AboutBox
        Assert.True(about.Visible)
        Assert.Equal("CompressIT", about.LabelProductName.Text)
        Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
        Assert.Contains("Copyright", about.LabelCopyright.Text)
        Assert.Contains("ZIP-Archive", about.TextBoxDescription.Text)
        about.OKButton.PerformClick()
        Application.DoEvents()
        Assert.True(about.IsDisposed)

        form.Menue_Beenden.PerformClick()
        Application.DoEvents()
        Assert.True(form.IsDisposed)
    End Sub

End Class
