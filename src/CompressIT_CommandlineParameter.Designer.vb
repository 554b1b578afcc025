<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompressIT_CommandlineParameter
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label = New System.Windows.Forms.Label
        Me.Close_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.Location = New System.Drawing.Point(39, 33)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(0, 13)
        Me.Label.TabIndex = 0
        '
        'Close_Button
        '
        Me.Close_Button.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Close_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Close_Button.Location = New System.Drawing.Point(12, 438)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(650, 23)
        Me.Close_Button.TabIndex = 1
        Me.Close_Button.Text = "Schliessen"
        Me.Close_Button.UseVisualStyleBackColor = True
        '
        'CompressIT_CommandlineParameter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 473)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.Label)
        Me.Name = "CompressIT_CommandlineParameter"
        Me.Text = "CompressIT Kommandozeilen-Parameter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents Close_Button As System.Windows.Forms.Button
End Class
