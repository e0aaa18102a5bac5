<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.BtnGetCommandTextFromClipboard = New System.Windows.Forms.Button()
        Me.BtnModifyData = New System.Windows.Forms.Button()
        Me.BtnSaveFile = New System.Windows.Forms.Button()
        Me.SfdModifiedFile = New System.Windows.Forms.SaveFileDialog()
        Me.BtnKValueEditor = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtnGetCommandTextFromClipboard
        '
        Me.BtnGetCommandTextFromClipboard.Location = New System.Drawing.Point(12, 12)
        Me.BtnGetCommandTextFromClipboard.Name = "BtnGetCommandTextFromClipboard"
        Me.BtnGetCommandTextFromClipboard.Size = New System.Drawing.Size(176, 45)
        Me.BtnGetCommandTextFromClipboard.TabIndex = 0
        Me.BtnGetCommandTextFromClipboard.Text = "Daten aus Zwischenablage holen"
        Me.BtnGetCommandTextFromClipboard.UseVisualStyleBackColor = True
        '
        'BtnModifyData
        '
        Me.BtnModifyData.Enabled = False
        Me.BtnModifyData.Location = New System.Drawing.Point(12, 63)
        Me.BtnModifyData.Name = "BtnModifyData"
        Me.BtnModifyData.Size = New System.Drawing.Size(176, 45)
        Me.BtnModifyData.TabIndex = 1
        Me.BtnModifyData.Text = "Daten ändern"
        Me.BtnModifyData.UseVisualStyleBackColor = True
        '
        'BtnSaveFile
        '
        Me.BtnSaveFile.Enabled = False
        Me.BtnSaveFile.Location = New System.Drawing.Point(12, 114)
        Me.BtnSaveFile.Name = "BtnSaveFile"
        Me.BtnSaveFile.Size = New System.Drawing.Size(176, 45)
        Me.BtnSaveFile.TabIndex = 2
        Me.BtnSaveFile.Text = "Daten in Datei speichern"
        Me.BtnSaveFile.UseVisualStyleBackColor = True
        '
        'SfdModifiedFile
        '
        Me.SfdModifiedFile.DefaultExt = "NC"
        Me.SfdModifiedFile.Filter = "NC-Dateien|*.NC"
        Me.SfdModifiedFile.RestoreDirectory = True
        '
        'BtnKValueEditor
        '
        Me.BtnKValueEditor.Location = New System.Drawing.Point(194, 12)
        Me.BtnKValueEditor.Name = "BtnKValueEditor"
        Me.BtnKValueEditor.Size = New System.Drawing.Size(176, 45)
        Me.BtnKValueEditor.TabIndex = 3
        Me.BtnKValueEditor.Text = "K-Wert-Hinterlegung"
        Me.BtnKValueEditor.UseVisualStyleBackColor = True
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(379, 169)
        Me.Controls.Add(Me.BtnKValueEditor)
        Me.Controls.Add(Me.BtnSaveFile)
        Me.Controls.Add(Me.BtnModifyData)
        Me.Controls.Add(Me.BtnGetCommandTextFromClipboard)
        Me.Name = "FrmMain"
        Me.Text = "CAD-Befehlseditor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnGetCommandTextFromClipboard As Button
    Friend WithEvents BtnModifyData As Button
    Friend WithEvents BtnSaveFile As Button
    Friend WithEvents SfdModifiedFile As SaveFileDialog
    Friend WithEvents BtnKValueEditor As Button
End Class
