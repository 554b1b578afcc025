''' <summary>
''' Shows the help text for the command-line parameters each time the window is shown, and closes it
''' from its button. The text comes from the CompressIT shared field that LoadSprachdatei fills from
''' the language file: a first line plus 22 more lines, joined with line breaks. When that field is
''' empty, a built-in German text is used instead. With language text loaded, the close button also
''' takes its caption from the main form.
''' </summary>
Public Class CompressIT_CommandlineParameter
    Private Sub CompressIT_CommandlineParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' In Visual Basic a Nothing string compares equal to "", so this branch also runs when
        ' LoadSprachdatei has never run and the field is still unset.
        If CompressIT.My_CommandlineHelp_Text = "" Then

            ' Fallback text, built line by line; the close button keeps its designer caption in
            ' this case.
            Label.Text = "Das Programm unterstützt die folgenden Kommandozeilenparameter..."
            Label.Text = Label.Text & vbCrLf
            Label.Text = Label.Text & vbCrLf & "/? oder /help - Ruft diese Hilfe zu den Kommandozeilenparametern auf"
            Label.Text = Label.Text & vbCrLf & "/a: - Datum des letzten Zugriffs (Details unter Datei Zugriffszeiten setzen)"
            Label.Text = Label.Text & vbCrLf & "/c - vollständige Pfadangaben"
            Label.Text = Label.Text & vbCrLf & "/d: - Dateien nach der Komprimierung löschen (Parameter Y/N)"
            Label.Text = Label.Text & vbCrLf & "/e: - Datum der Erstellung der Datei (Details unter Datei Zugriffszeiten setzen)"
            Label.Text = Label.Text & vbCrLf & "/l: - Leere Verzeichnisse löschen (Parameter Y/N)"
            Label.Text = Label.Text & vbCrLf & "/m: - Änderungsdatum der Datei (Details unter Datei Zugriffszeiten setzen)"
            Label.Text = Label.Text & vbCrLf & "/n: - Dateiname des zu erstellenden ZIP-Archives"
            Label.Text = Label.Text & vbCrLf & "/p: - Papierkorb benutzen (Parameter Y/N)"
            Label.Text = Label.Text & vbCrLf & "/q - Autoquit optional"
            Label.Text = Label.Text & vbCrLf & "/r - relative Pfadangaben"
            Label.Text = Label.Text & vbCrLf & "/s: - Dateisuchstring (Wildcards werden unterstützt)"
            Label.Text = Label.Text & vbCrLf & "/t: - Archiv teilen (Parameter Grösse der Archivdateien)"
            Label.Text = Label.Text & vbCrLf & "/u: - Unterverzeichnisse einschliessen (Parameter Y/N)"
            Label.Text = Label.Text & vbCrLf & "/v: - zu durchsuchendes Verzeichnis"
            Label.Text = Label.Text & vbCrLf & "/z: - Ziel (Parameter Verzeichnisname/Single/Folder)"
            Label.Text = Label.Text & vbCrLf
            ' The date options follow this pattern: a letter picks the date kind, D, M or Y picks
            ' the unit, and the number gives how many units to go back, as the three examples
            ' below show.
            Label.Text = Label.Text & vbCrLf & "Datei Zugriffszeiten setzen ('/<Art des Datums>:<Zeitspanne D=Tag(e); M=Monat(e); Y=Jahr(e)><Wert>')"
            Label.Text = Label.Text & vbCrLf & "/A:D1 - Definiert das Datum des letzten Zugriffs auf die zu komprimierenden Dateien auf minus einen Tag."
            Label.Text = Label.Text & vbCrLf & "/E:M2 - Definiert das Erstellungsdatum für die zu komprimierenden Dateien auf minus zwei Monate."
            Label.Text = Label.Text & vbCrLf & "/M:Y3 - Definiert das Datum des letzten schreibenden Zugriffs auf die zu komprimierenden Dateien auf minus drei Jahre."

        Else
            Label.Text = CompressIT.My_CommandlineHelp_Text
            ' Reuses the exit menu caption, which LoadSprachdatei reads as the second line of the
            ' language file, so no extra line is needed for this button.
            Close_Button.Text = My.Forms.CompressIT.Menue_Beenden.Text
        End If

    End Sub

    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Button.Click

        '----------------------------------------------------------------------------------------------------
        'Fenster schliessen
        '----------------------------------------------------------------------------------------------------
        Me.Close()

    End Sub
End Class
