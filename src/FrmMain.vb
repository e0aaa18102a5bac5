' Loads clipboard text as lines, edits them in memory and writes the result to a chosen file. The
' clipboard button fills OriginalDataList and ModifiedDataList with the same lines. The modify
' button removes "A0." tokens, opens FrmModifications on the shared ModifiedDataList, strips "X0.
' " near the end and can then show each changed line. Save writes the edited lines.
' DefaultValuePairs is read from a text file on load, passed to both dialogs and written back on
' closing.
Imports System.IO
Imports System.Text
Public Class FrmMain
    ''' <summary>
    ''' Keeps the clipboard lines untouched so ShowChanges can compare them with the edited copies.
    ''' </summary>
    Private ReadOnly OriginalDataList As New List(Of String)
    Private ReadOnly ModifiedDataList As New List(Of LinePack)
    ''' <summary>
    ''' Persisted as one "key|value" line per entry.
    ''' </summary>
    Private ReadOnly DefaultValuePairs As New Dictionary(Of Integer, Double)
    ''' <summary>
    ''' A relative path, so it resolves against the current working directory.
    ''' </summary>
    Private ReadOnly FileForDefaultKValues As String = "DefaultKValues.txt"

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadDefaultKValuesFromFile()
    End Sub

    Private Sub BtnGetCommandTextFromClipboard_Click(sender As Object, e As EventArgs) Handles BtnGetCommandTextFromClipboard.Click
        PutClipboardDataIntoLists()
        ModifyGuiAfterLoadingData()
    End Sub

    Private Sub BtnModifyData_Click(sender As Object, e As EventArgs) Handles BtnModifyData.Click
        ModifyData()
        ShowChanges()
        ModifyGuiAfterModifyingData()
    End Sub

    Private Sub BtnSaveFile_Click(sender As Object, e As EventArgs) Handles BtnSaveFile.Click
        ' Saving is refused until at least one line has been loaded.
        If Not DataAreValid() Then
            Exit Sub
        End If

        SaveFile()
    End Sub

    Private Sub BtnKValueEditor_Click(sender As Object, e As EventArgs) Handles BtnKValueEditor.Click
        ShowDefaultKValueEditor()
    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveDefaultKValuesToFile()
    End Sub

    Private Function DataAreValid() As Boolean
        If OriginalDataList.Count > 0 Then
            Return True
        End If

        MessageBox.Show("Datenfehler!")
        Return False
    End Function

    Private Sub PutClipboardDataIntoLists()
        OriginalDataList.Clear()
        ModifiedDataList.Clear()
        ' RemoveEmptyEntries drops blank lines, so "N10 X1", a blank line, then "N20" gives two
        ' entries.
        Dim Lines() As String = Clipboard.GetText.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        OriginalDataList.AddRange(Lines)

        For Each line As String In Lines
            ' A Nothing remark marks a line as not yet changed.
            ModifiedDataList.Add(New LinePack With {.Line = line, .Remark = Nothing})
        Next
    End Sub

    Private Sub RemoveA0Dot()
        For lineNo As Integer = 0 To ModifiedDataList.Count - 1
            ' Needed because RemoveAt shrinks the list while the loop's upper bound was fixed when
            ' the loop started.
            If lineNo >= ModifiedDataList.Count Then
                Exit Sub
            End If

            ' The lookahead keeps values such as " A0.5" and removes only a bare " A0.": "N10 A0.
            ' X5" becomes "N10 X5". The remark is set even when nothing matched.
            ModifiedDataList(lineNo).Line = RegularExpressions.Regex.Replace(ModifiedDataList(lineNo).Line, " A0\.(?!\d)", String.Empty)
            ModifiedDataList(lineNo).Remark = "A0. entfernt"

            ' After removal, "N20 A0." leaves "N20", which is one fragment, so that line is
            ' deleted.
            Dim FragmentCount As Integer = ModifiedDataList(lineNo).Line.Trim().Split(" "c).Count

            If FragmentCount = 1 AndAlso ModifiedDataList(lineNo).Line.StartsWith("N") Then
                ' Wenn in der Zeile nur noch die Satznummer steht, Zeile löschen
                ModifiedDataList.RemoveAt(lineNo)
                ' The loop's Next raises this to 0, so the scan restarts from the first line;
                ' lines already processed no longer match.
                lineNo = -1
            End If
        Next
    End Sub

    Private Sub RemoveX0DotFromPenultimateLine()
        If ModifiedDataList.Count < 2 Then
            Exit Sub
        End If

        ' Visits the second-to-last and third-to-last lines: with 5 lines, indices 3 and 2; with 2
        ' lines, only index 0.
        For lineNo As Integer = ModifiedDataList.Count - 2 To Math.Max(ModifiedDataList.Count - 3, 0) Step -1
            If Not ModifiedDataList(lineNo).Line.Contains("X0. ") Then
                Continue For
            End If
            ' Replace removes every "X0. " in the line, not just the first.
            ModifiedDataList(lineNo).Line = ModifiedDataList(lineNo).Line.Replace("X0. ", Nothing)
            ModifiedDataList(lineNo).Remark = "letztes X0. entfernt"
        Next
    End Sub

    Private Sub ModifyGuiAfterLoadingData()
        BtnModifyData.Enabled = True
        BtnSaveFile.Enabled = False
    End Sub

    Private Sub ModifyGuiAfterModifyingData()
        BtnModifyData.Enabled = False
        BtnSaveFile.Enabled = True
    End Sub

    ''' <summary>
    ''' The X0 step runs after the dialog, so it sees the lines as the dialog left them.
    ''' </summary>
    Private Sub ModifyData()
        RemoveA0Dot()
        ShowModificationEditor()
        RemoveX0DotFromPenultimateLine()
    End Sub

    Private Sub LoadDefaultKValuesFromFile()
        If Not File.Exists(FileForDefaultKValues) Then
            Exit Sub
        End If

        For Each line As String In File.ReadAllLines(FileForDefaultKValues)
            Dim Fragments() As String = line.Split("|"c)
            ' A line without "|", a number that does not parse or a repeated key throws here.
            DefaultValuePairs.Add(Integer.Parse(Fragments(0)), Double.Parse(Fragments(1)))
        Next
    End Sub

    Private Sub SaveDefaultKValuesToFile()
        Dim textBuilder As New StringBuilder

        For Each kvp As KeyValuePair(Of Integer, Double) In DefaultValuePairs
            ' Formatting and Double.Parse both use the current culture, so values read back the
            ' same on one machine.
            textBuilder.AppendLine(String.Format("{0}|{1}", kvp.Key, kvp.Value))
        Next

        File.WriteAllText(FileForDefaultKValues, textBuilder.ToString())
    End Sub

    Private Sub ShowChanges()
        If MessageBox.Show("Sollen die Änderungen angezeigt werden?", Nothing, MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        ' Lines are paired by position up to the shorter list, so after deletions the pairs can be
        ' different source lines.
        For lineNo As Integer = 0 To Math.Min(OriginalDataList.Count, ModifiedDataList.Count) - 1
            If OriginalDataList(lineNo) = ModifiedDataList(lineNo).Line Then
                Continue For
            End If

            MessageBox.Show($"Zeile {lineNo + 1}: {ModifiedDataList(lineNo).Remark}{Environment.NewLine}{Environment.NewLine}alt:{Environment.NewLine}{OriginalDataList(lineNo)}{Environment.NewLine}{Environment.NewLine}neu:{Environment.NewLine}{ModifiedDataList(lineNo).Line}")
        Next
    End Sub

    Private Sub SaveFile()
        If SfdModifiedFile.ShowDialog(Me) <> DialogResult.OK Then
            Exit Sub
        End If

        ' The name is trimmed the same way for every check and for the write.
        If String.IsNullOrEmpty(SfdModifiedFile.FileName.Trim()) Then
            Exit Sub
        End If

        If Not Directory.Exists(Path.GetDirectoryName(SfdModifiedFile.FileName.Trim())) Then
            Exit Sub
        End If

        ' Only the line text is written; remarks are dropped.
        File.WriteAllLines(SfdModifiedFile.FileName.Trim(), ModifiedDataList.Select(Function(x) x.Line).ToArray)
    End Sub

    Private Sub ShowDefaultKValueEditor()
        Using kValueEditor As New FrmKValueEditor
            ' The dialog receives the same dictionary, which is written to the file when the form
            ' closes.
            kValueEditor.SetData(DefaultValuePairs)
            kValueEditor.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ShowModificationEditor()
        Using modificationEditor As New FrmModifications
            modificationEditor.SetData(DefaultValuePairs, ModifiedDataList)
            modificationEditor.ShowDialog(Me)
        End Using
    End Sub
End Class
