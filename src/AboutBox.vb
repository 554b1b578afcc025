''' <summary>
''' Info-Fenster: zeigt Titel, Version, Copyright und Beschreibung aus den Assembly-Angaben.
''' </summary>
Public NotInheritable Class AboutBox

    ''' <summary>
    ''' The labels are filled on every Load, so they always show the assembly values and never the
    ''' designer text.
    ''' </summary>
    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Info über " & My.Application.Info.Title
        LabelProductName.Text = My.Application.Info.Title
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        TextBoxDescription.Text = My.Application.Info.Description

    End Sub

    ''' <summary>
    ''' The form is shown without blocking, so Close is the only way this button ends it.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        '----------------------------------------------------------------------------------------------------
        'Fenster schliessen
        '----------------------------------------------------------------------------------------------------
        Me.Close()

    End Sub
End Class
