Public Class MenuTests

    <Fact>
    Public Sub InfoOpensTheAboutBoxAndOkClosesIt_BeendenClosesTheWindow()
        Dim form As CompressIT = Global.CompressIT.My.Forms.CompressIT
        form.Show()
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

    <Fact>
    Public Sub HelpWindowShowsTheBuiltInTextOrTheLanguageFileText()
        Dim help As CompressIT_CommandlineParameter
        WithMainForm(Sub(form)
                         form.Menue_KommandozeilenParameter.PerformClick()
                         Application.DoEvents()
                         help = Global.CompressIT.My.Forms.CompressIT_CommandlineParameter
                         ' Splitting on CRLF gives 23 pieces, so the built-in help text has 22
                         ' line breaks.
                         Assert.Equal(23, help.Label.Text.Split({vbCrLf}, StringSplitOptions.None).Length)
                         Assert.Contains(vbCrLf & "/v: - zu durchsuchendes Verzeichnis" & vbCrLf, help.Label.Text)
                         Assert.Equal("Schliessen", help.Close_Button.Text)
                         help.Close_Button.PerformClick()
                         Application.DoEvents()
                         Assert.True(help.IsDisposed)

                         ' The text that LoadSprachdatei reads from a language file
                         CompressIT.My_CommandlineHelp_Text = "Parameters" & vbCrLf & "/v: - folder"
                         ' The help window's close button takes its caption from the Beenden menu
                         ' item, so renaming that item shows up as "Close".
                         form.Menue_Beenden.Text = "Close"
                         Try
                             form.Menue_KommandozeilenParameter.PerformClick()
                             Application.DoEvents()
                             help = Global.CompressIT.My.Forms.CompressIT_CommandlineParameter
                             Assert.Equal("Parameters" & vbCrLf & "/v: - folder", help.Label.Text)
                             Assert.Equal("Close", help.Close_Button.Text)
                             help.Close()
                         Finally
                             ' The field is Shared, so it is reset in Finally; otherwise later
                             ' tests would get the custom help text.
                             CompressIT.My_CommandlineHelp_Text = Nothing
                         End Try
                     End Sub)
    End Sub

End Class
