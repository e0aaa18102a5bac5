Public Class FrmKValueEditor

    ''' <summary>
    ''' The caller's dictionary itself, so the closing rewrite changes the caller's pairs.
    ''' </summary>
    Private DefaultValuePairs As Dictionary(Of Integer, Double) = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetData(ByVal DefaultValuePairs As Dictionary(Of Integer, Double))
        Me.DefaultValuePairs = DefaultValuePairs
        For Each kvp As KeyValuePair(Of Integer, Double) In DefaultValuePairs
            DgvKValues.Rows.Add(kvp.Key, kvp.Value)
        Next
    End Sub

    Private Sub FrmKValueEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Commits a pending edit so the typed value is read.
        DgvKValues.EndEdit()
        DefaultValuePairs.Clear()
        For Each row As DataGridViewRow In DgvKValues.Rows
            Dim T As Integer
            Dim kValue As Double
            ' Rows without a whole T number and a K value are left out.
            If row.IsNewRow OrElse Not Integer.TryParse(CStr(row.Cells(ColT.Index).Value), T) OrElse
                Not Double.TryParse(CStr(row.Cells(ColKValue.Index).Value), kValue) Then
                Continue For
            End If
            DefaultValuePairs(T) = kValue
        Next
    End Sub

End Class
