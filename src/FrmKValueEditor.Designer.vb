<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmKValueEditor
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
        Me.DgvKValues = New System.Windows.Forms.DataGridView()
        Me.ColT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColKValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DgvKValues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvKValues
        '
        Me.DgvKValues.AllowUserToResizeRows = False
        Me.DgvKValues.BackgroundColor = System.Drawing.Color.White
        Me.DgvKValues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKValues.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColT, Me.ColKValue})
        Me.DgvKValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvKValues.Location = New System.Drawing.Point(0, 0)
        Me.DgvKValues.Name = "DgvKValues"
        Me.DgvKValues.Size = New System.Drawing.Size(300, 300)
        Me.DgvKValues.TabIndex = 0
        '
        'ColT
        '
        Me.ColT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColT.HeaderText = "T-Nummer"
        Me.ColT.Name = "ColT"
        Me.ColT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColKValue
        '
        Me.ColKValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColKValue.HeaderText = "Standard-K-Wert"
        Me.ColKValue.Name = "ColKValue"
        Me.ColKValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FrmKValueEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(300, 300)
        Me.Controls.Add(Me.DgvKValues)
        Me.Name = "FrmKValueEditor"
        Me.Text = "K-Wert-Hinterlegung"
        CType(Me.DgvKValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DgvKValues As DataGridView
    Friend WithEvents ColT As DataGridViewTextBoxColumn
    Friend WithEvents ColKValue As DataGridViewTextBoxColumn
End Class
