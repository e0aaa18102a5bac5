<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmModifications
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DgvModifications = New System.Windows.Forms.DataGridView()
        Me.ColT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGRowIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColKValueToAdd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUseIKDrill = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DgvModifications, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvModifications
        '
        Me.DgvModifications.AllowUserToAddRows = False
        Me.DgvModifications.AllowUserToDeleteRows = False
        Me.DgvModifications.AllowUserToResizeColumns = False
        Me.DgvModifications.AllowUserToResizeRows = False
        Me.DgvModifications.BackgroundColor = System.Drawing.Color.White
        Me.DgvModifications.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvModifications.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColT, Me.ColG, Me.ColGRowIndex, Me.ColKValueToAdd, Me.ColUseIKDrill})
        Me.DgvModifications.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvModifications.Location = New System.Drawing.Point(0, 0)
        Me.DgvModifications.MultiSelect = False
        Me.DgvModifications.Name = "DgvModifications"
        Me.DgvModifications.RowHeadersVisible = False
        Me.DgvModifications.Size = New System.Drawing.Size(800, 450)
        Me.DgvModifications.TabIndex = 0
        '
        'ColT
        '
        Me.ColT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Silver
        Me.ColT.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColT.HeaderText = "T-Daten-Zeile"
        Me.ColT.Name = "ColT"
        Me.ColT.ReadOnly = True
        Me.ColT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColT.Width = 78
        '
        'ColG
        '
        Me.ColG.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Silver
        Me.ColG.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColG.HeaderText = "G-Datenzeile"
        Me.ColG.Name = "ColG"
        Me.ColG.ReadOnly = True
        Me.ColG.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColGRowIndex
        '
        Me.ColGRowIndex.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
        Me.ColGRowIndex.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColGRowIndex.HeaderText = "Index G-Zeile"
        Me.ColGRowIndex.Name = "ColGRowIndex"
        Me.ColGRowIndex.ReadOnly = True
        Me.ColGRowIndex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColGRowIndex.Width = 76
        '
        'ColKValueToAdd
        '
        Me.ColKValueToAdd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColKValueToAdd.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColKValueToAdd.HeaderText = "neuer K-Wert"
        Me.ColKValueToAdd.Name = "ColKValueToAdd"
        Me.ColKValueToAdd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColKValueToAdd.Width = 76
        '
        'ColUseIKDrill
        '
        Me.ColUseIKDrill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColUseIKDrill.HeaderText = "Bohren mit IK"
        Me.ColUseIKDrill.Name = "ColUseIKDrill"
        Me.ColUseIKDrill.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColUseIKDrill.Width = 76
        '
        'FrmModifications
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DgvModifications)
        Me.Name = "FrmModifications"
        Me.Text = "Änderungen"
        CType(Me.DgvModifications, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DgvModifications As DataGridView
    Friend WithEvents ColT As DataGridViewTextBoxColumn
    Friend WithEvents ColG As DataGridViewTextBoxColumn
    Friend WithEvents ColGRowIndex As DataGridViewTextBoxColumn
    Friend WithEvents ColKValueToAdd As DataGridViewTextBoxColumn
    Friend WithEvents ColUseIKDrill As DataGridViewCheckBoxColumn
End Class
