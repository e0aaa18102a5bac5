''' <summary>
''' Lets the user set a K value and an IK-drill flag for each G73 line in a list of program lines,
''' then writes those choices back into the same list when the form closes. SetData fills one grid
''' row per G73 line that has an earlier line containing T and ending in M6. On closing, any open
''' edit is committed, then K values are applied, then the IK-drill changes are made for checked
''' rows.
''' </summary>
Public Class FrmModifications

    ''' <summary>
    ''' Holds the caller's list by reference, so the edits and insertions made on closing show up in
    ''' the caller's list.
    ''' </summary>
    Private ModifiedDataList As List(Of LinePack) = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetData(ByVal DefaultValuePairs As Dictionary(Of Integer, Double), ByVal ModifiedDataList As List(Of LinePack))
        Me.ModifiedDataList = ModifiedDataList
        FillDgv(DefaultValuePairs)
    End Sub

    Private Sub FillDgv(ByVal DefaultValuePairs As Dictionary(Of Integer, Double))
        Dim useStandardKValues As Boolean = False
        ' Asked once per fill. Yes lets rows whose tool number is in DefaultValuePairs take that K
        ' value; otherwise every row keeps "0".
        If MessageBox.Show("Sollen die hinterlegten Standard-K-Werte eingetragen werden?", Nothing, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            useStandardKValues = True
        End If
        For i As Integer = 0 To ModifiedDataList.Count - 1
            If Not ModifiedDataList(i).Line.Contains("G73 ") Then
                Continue For
            End If
            Dim startLineIndex As Integer = GetStartLineIndexFor(i)
            ' The backward search also stops at index 0 when it finds no tool line, so such G73
            ' lines get no row.
            If startLineIndex = 0 Then
                Continue For
            End If
            ' The row is added before the T number is read, so it stays even when no default
            ' applies; ColGRowIndex holds the one-based list index of the G73 line, e.g. list index 4
            ' shows as 5.
            DgvModifications.Rows.Add(ModifiedDataList(startLineIndex).Line,
                                      ModifiedDataList(i).Line, i + 1,
                                      "0", False)
            Dim T As Integer
            Dim partsOfLine() As String = ModifiedDataList(startLineIndex).Line.Split(" "c)
            ' Reads the digits after the first token starting with T, e.g. "T12 M6" gives 12.
            If Not Integer.TryParse(partsOfLine.FirstOrDefault(Function(x) x.StartsWith("T")).Substring(1), T) Then
                Continue For
            End If
            If Not useStandardKValues Then
                Continue For
            End If
            If Not DefaultValuePairs.Keys.Contains(T) Then
                Continue For
            End If
            DgvModifications.Rows(DgvModifications.Rows.Count - 1).Cells(ColKValueToAdd.Index).Value = DefaultValuePairs(T)
        Next
    End Sub

    ''' <summary>
    ''' Walks back from i - 1 to the nearest line containing T and ending in M6, and returns 0 when
    ''' it reaches the start.
    ''' </summary>
    Private Function GetStartLineIndexFor(ByVal i As Integer) As Integer
        Dim startLineIndex As Integer = i - 1
        While startLineIndex <> 0
            If ModifiedDataList(startLineIndex).Line.Contains("T") AndAlso ModifiedDataList(startLineIndex).Line.EndsWith("M6") Then
                Exit While
            End If
            startLineIndex -= 1
        End While
        Return startLineIndex
    End Function

    ''' <summary>
    ''' Walks forward from i + 1 to the line containing "G91 G28 Z0. M9". If there is none, it
    ''' returns the last index.
    ''' </summary>
    Private Function GetEndLineIndexFor(ByVal i As Integer) As Integer
        i += 1
        While Not i = ModifiedDataList.Count - 1
            If ModifiedDataList(i).Line.Contains("G91 G28 Z0. M9") Then
                Exit While
            End If
            i += 1
        End While
        Return i
    End Function

    Private Sub FrmModifications_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FinishEditMode()
        ' This runs before any M88 insertion, while the stored one-based indices still match the
        ' list.
        SetKValueModifications()
        SetIkDrillModifications()
    End Sub

    Private Sub FinishEditMode()
        DgvModifications.EndEdit()
    End Sub

    Private Sub SetKValueModifications()
        For Each row As DataGridViewRow In DgvModifications.Rows
            Dim lineIndex As Integer = Integer.Parse(row.Cells(ColGRowIndex.Index).Value.ToString())
            If row.Cells(ColKValueToAdd.Index).Value Is Nothing Then
                row.Cells(ColKValueToAdd.Index).Value = "0"
            End If
            Dim kValueStr As String = row.Cells(ColKValueToAdd.Index).Value.ToString()
            If kValueStr = "0" Then
                Continue For
            End If
            ' The comma becomes a dot, e.g. "2,5" turns "G73 X1" into "G73 K2.5 X1".
            ModifiedDataList(lineIndex - 1).Line = ModifiedDataList(lineIndex - 1).Line.Replace("G73 ", $"G73 K{kValueStr.Replace(",", ".")} ")
            ModifiedDataList(lineIndex - 1).Remark = $"K-Wert {kValueStr} hinzugefügt"
        Next
    End Sub

    Private Sub SetIkDrillModifications()
        ' Bottom up, so an M88 insert shifts only lines whose rows are done and the stored indices stay right.
        For Each row As DataGridViewRow In DgvModifications.Rows.Cast(Of DataGridViewRow).Reverse()
            If Not CBool(row.Cells(ColUseIKDrill.Index).Value) Then
                Continue For
            End If
            Dim lineIndex As Integer = Integer.Parse(row.Cells(ColGRowIndex.Index).Value.ToString())
            ' lineIndex is one-based here, so the search starts at the G73 line itself and walks
            ' back to its tool line.
            Dim startIndex As Integer = GetStartLineIndexFor(lineIndex)
            ModifiedDataList.Insert(startIndex + 1, New LinePack() With {
                .Line = "M88", .Remark = Nothing})
            ' Example: a G73 line at index 4 gives lineIndex 5, a tool line at 1 and M88 at 2.
            ' lineIndex 6 then starts the end search at index 7, past the shifted G73 line at 5.
            lineIndex += 1
            Dim endLineIndex = GetEndLineIndexFor(lineIndex)
            ' Only the first line between the tool line and the end line that contains "M8 " loses
            ' that token.
            For i As Integer = startIndex To endLineIndex
                If ModifiedDataList(i).Line.Contains("M8 ") Then
                    ModifiedDataList(i).Line = ModifiedDataList(i).Line.Replace("M8 ", Nothing).Trim()
                    Exit For
                End If
            Next
            ModifiedDataList(endLineIndex).Line = ModifiedDataList(endLineIndex).Line.Replace("M9", "M89")
        Next
    End Sub

    Private Sub DgvModifications_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DgvModifications.CellEndEdit
        If Not e.ColumnIndex = ColKValueToAdd.Index Then
            Exit Sub
        End If
            Dim result As Double = 0
            ' The text is parsed with the current culture. Non-numbers and values outside 0 to 10
            ' fall back to "0", which SetKValueModifications skips.
            If Not Double.TryParse(DgvModifications.CurrentCell.Value.ToString(), result) OrElse
                result < 0 OrElse result > 10 Then
                DgvModifications.CurrentCell.Value = "0"
            End If
    End Sub

    Private Sub DgvModifications_SelectionChanged(sender As Object, e As EventArgs) Handles DgvModifications.SelectionChanged
        ' A selection left of the K column moves the current cell to that row's K column. The
        ' SelectionChanged this raises again exits here.
        If DgvModifications.SelectedCells.Count = 0 OrElse DgvModifications.SelectedCells(0).ColumnIndex >= ColKValueToAdd.Index Then
            Exit Sub
        End If
        DgvModifications.CurrentCell = DgvModifications(ColKValueToAdd.Index, DgvModifications.SelectedCells(0).RowIndex)
    End Sub

End Class

''' <summary>
''' One program line, plus the remark that SetKValueModifications sets when it changes the line.
''' </summary>
Public Class LinePack
    Public Line As String
    Public Remark As String
End Class
