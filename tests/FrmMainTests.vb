<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives FrmMain end to end through the Ui helpers. Every test starts in a fresh temporary working
''' directory, so output files and DefaultKValues.txt never carry over between tests.
''' </summary>
Public Class FrmMainTests
    Private Shared ReadOnly NL As String = Environment.NewLine
    ''' <summary>
    ''' A sample NC program with one G73 cycle after the T1 tool change. Its N20 line is dropped on
    ''' output, so the G73 block is saved as the fourth line.
    ''' </summary>
    Private Shared ReadOnly Program As String = String.Join(NL, "N10 G90 A0. X0. Y0.", "N20 A0.", "N30 T1 M6", "N40 G0 A0.5 X0. Y0. M8 ",
        "N50 G73 X10. Y10. Z-5. R2. F100", "N60 G80", "N70 G91 G28 Z0. M9", "N80 X0. Y0.", "N90 M30")

    ''' <summary>
    ''' The answers must follow the order in which BtnModifyData opens its dialogs: the use-defaults
    ''' question, then the DgvModifications grid (work runs and the grid closes), then the
    ''' show-changes question.
    ''' </summary>
    Private Shared Sub LoadAndModify(main As FrmMain, text As String, useDefaults As DialogResult, work As Action(Of DataGridView), showChanges As DialogResult)
        Clipboard.SetText(text)
        Click(main, "BtnGetCommandTextFromClipboard")
        Click(main, "BtnModifyData", Answer(useDefaults), Edit("DgvModifications", work), Answer(showChanges))
    End Sub

    ''' <summary>
    ''' Saves to out.NC in the working directory that Start created. The dialog gets the full path,
    ''' so File.ReadAllLines with the relative name reads the same file.
    ''' </summary>
    Private Shared Function ModifyAndSave(text As String, useDefaults As DialogResult, work As Action(Of DataGridView), Optional defaultKValues As String = Nothing) As String()
        Using main As FrmMain = Start(defaultKValues)
            LoadAndModify(main, text, useDefaults, work, DialogResult.No)
            Click(main, "BtnSaveFile", SaveAs(Path.GetFullPath("out.NC")))
            Return File.ReadAllLines("out.NC")
        End Using
    End Function

    <Fact>
    Public Sub LoadingFromClipboardEnablesModifying()
        Using main As FrmMain = Start()
            Clipboard.SetText(Program)
            Click(main, "BtnGetCommandTextFromClipboard")
            Assert.True(main.Controls("BtnModifyData").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ModifyingAndSavingWritesTypedKAndIkDrillingToTheChosenFile()
        ' Cell (3, 0) is the K of the first grid row and cell (4, 0) its checkbox. Typing 2.5 puts
        ' K2.5 right after G73, and the checkbox adds M88 after T1 M6 and turns M9 into M89.
        Dim lines() As String = ModifyAndSave(Program, DialogResult.No, Sub(grid)
                                                                           TypeInto(grid, 3, 0, (2.5).ToString())
                                                                           grid(4, 0).Value = True
                                                                       End Sub)
        Assert.Equal({"N10 G90 X0. Y0.", "N30 T1 M6", "M88", "N40 G0 A0.5 X0. Y0.", "N50 G73 K2.5 X10. Y10. Z-5. R2. F100",
                      "N60 G80", "N70 G91 G28 Z0. M89", "N80 Y0.", "N90 M30"}, lines)
        ' Three drilled tools, each G73 line right after its tool change: every block gets its own M88 and M89.
        Dim threeTools As String = String.Join(NL, "N1 G90", "T1 M6", "G73 X1.", "G80", "G91 G28 Z0. M9", "T2 M6", "G73 X2.", "G80", "G91 G28 Z0. M9",
                                               "T3 M6", "G73 X3.", "G80", "G91 G28 Z0. M9", "M30")
        ' Ticking column 4 on all three rows gives each tool block its own M88 after the tool
        ' change and its own M89 on the return line.
        Assert.Equal({"N1 G90", "T1 M6", "M88", "G73 X1.", "G80", "G91 G28 Z0. M89", "T2 M6", "M88", "G73 X2.", "G80", "G91 G28 Z0. M89",
                      "T3 M6", "M88", "G73 X3.", "G80", "G91 G28 Z0. M89", "M30"},
                     ModifyAndSave(threeTools, DialogResult.No, Sub(grid) grid.Rows.Cast(Of DataGridViewRow).ToList().ForEach(Sub(row) row.Cells(4).Value = True)))
    End Sub

    <Fact>
    Public Sub SavingWritesNoFileWithoutLinesOrWhenCancelled()
        Using main As FrmMain = Start()
            Clipboard.Clear()
            Click(main, "BtnGetCommandTextFromClipboard")
            ' With an empty clipboard there are no lines, so the save click only shows the data
            ' error message and writes no file.
            Click(main, "BtnModifyData", Answer(DialogResult.No), Edit("DgvModifications", Nothing), Answer(DialogResult.No))
            Click(main, "BtnSaveFile")
            Assert.Equal({"Datenfehler!"}, Messages)
            Assert.Empty(Directory.GetFiles(".", "*.NC"))
            ' A save dialog cancelled after an earlier save writes nothing.
            LoadAndModify(main, Program, DialogResult.No, Nothing, DialogResult.No)
            Click(main, "BtnSaveFile", SaveAs(Path.GetFullPath("out.NC")))
            ' The file is deleted so that the following Assert.Empty can only pass if the
            ' cancelled dialog writes nothing.
            File.Delete("out.NC")
            Click(main, "BtnSaveFile", Answer(DialogResult.Cancel))
            Assert.Empty(Directory.GetFiles(".", "*.NC"))
        End Using
    End Sub

    <Fact>
    Public Sub EditorRowsFollowTheKValueRules()
        ' Uses the T|K line format of DefaultKValues.txt. ToString writes the decimal separator of
        ' the current culture, so the file parses the same way on any culture.
        Dim defaults As String = "1|" & (3.5).ToString()
        ' The stored default K of T1 is filled in on Yes only.
        Assert.Equal("N50 G73 K3.5 X10. Y10. Z-5. R2. F100", ModifyAndSave(Program, DialogResult.Yes, Nothing, defaults)(3))
        ' With No, the stored K of T1 is ignored and the G73 line keeps no K.
        Assert.Equal("N50 G73 X10. Y10. Z-5. R2. F100", ModifyAndSave(Program, DialogResult.No, Nothing, defaults)(3))
        ' A K outside 0 to 10 is reset to 0, which changes nothing, and a K typed after it still counts.
        Assert.Equal("N50 G73 X10. Y10. Z-5. R2. F100", ModifyAndSave(Program, DialogResult.No, Sub(grid) TypeInto(grid, 3, 0, "11"))(3))
        ' The second typing replaces the reset 0 in the same cell, so K2.5 is written.
        Assert.Equal("N50 G73 K2.5 X10. Y10. Z-5. R2. F100", ModifyAndSave(Program, DialogResult.No, Sub(grid)
                                                                                                       TypeInto(grid, 3, 0, "11")
                                                                                                       TypeInto(grid, 3, 0, (2.5).ToString())
                                                                                                   End Sub)(3))
        ' A G73 line with no tool-change line before it gets no row.
        ModifyAndSave(String.Join(NL, "N10 G0 X0.", "N20 G73 X1. Z-1.", "N30 M30"), DialogResult.No, Sub(grid) Assert.Equal(0, grid.Rows.Count))
    End Sub

    <Fact>
    Public Sub ShowingChangesListsChangedLinesOnYesOnly()
        Using main As FrmMain = Start()
            LoadAndModify(main, Program, DialogResult.Yes, Nothing, DialogResult.No)
            ' Messages is cleared at each Click, so it holds only the texts shown by this modify
            ' click.
            Assert.Equal(2, Messages.Count)
            LoadAndModify(main, Program, DialogResult.Yes, Nothing, DialogResult.Yes)
            ' The message names the changed line, then its old and new text, separated by blank
            ' lines.
            Assert.Contains($"Zeile 1: A0. entfernt{NL}{NL}alt:{NL}N10 G90 A0. X0. Y0.{NL}{NL}neu:{NL}N10 G90 X0. Y0.", Messages)
            Assert.True(main.Controls("BtnSaveFile").Enabled)
            ' New clipboard data must be modified again before they can be saved.
            Click(main, "BtnGetCommandTextFromClipboard")
            Assert.False(main.Controls("BtnSaveFile").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub KValueEditorWritesAddedChangedAndDeletedPairsBack()
        ' The editor writes into this same dictionary object on close, so pairs itself shows the
        ' result.
        Dim pairs As New Dictionary(Of Integer, Double) From {{1, 1.0}, {2, 2.0}}
        Using editor As New FrmKValueEditor
            editor.SetData(pairs)
            editor.Show()
            Dim grid As DataGridView = CType(editor.Controls("DgvKValues"), DataGridView)
            TypeInto(grid, 1, 0, (1.5).ToString())
            ' After row T2 is removed, index 1 is the new row, so typing into (0, 1) and then (1,
            ' 1) adds the pair 3 → 0.5.
            grid.Rows.RemoveAt(1)
            TypeInto(grid, 0, 1, "3")
            TypeInto(grid, 1, 1, (0.5).ToString())
            editor.Close()
        End Using
        Assert.Equal(New Dictionary(Of Integer, Double) From {{1, 1.5}, {3, 0.5}}, pairs)
    End Sub

    <Fact>
    Public Sub DefaultKValuesSurviveCloseAndNewStart()
        ' Not wrapped in Using, because the form is closed explicitly to trigger the write of
        ' DefaultKValues.txt.
        Dim main As FrmMain = Start()
        Click(main, "BtnKValueEditor", Edit("DgvKValues", Sub(grid)
                                                            TypeInto(grid, 0, 0, "5")
                                                            TypeInto(grid, 1, 0, (2.5).ToString())
                                                        End Sub))
        main.Close()
        Assert.Contains("5|" & (2.5).ToString(), File.ReadAllLines("DefaultKValues.txt"))
        ' A new FrmMain instead of Start keeps the same working directory, so the file written by
        ' the first form is read back.
        main = New FrmMain
        main.Show()
        ' FormattedValue is compared, so the reloaded K is checked in the same culture formatting
        ' it was typed in.
        Click(main, "BtnKValueEditor", Edit("DgvKValues", Sub(grid) Assert.Equal({"5", (2.5).ToString()}, {grid(0, 0).FormattedValue, grid(1, 0).FormattedValue})))
        main.Close()
    End Sub
End Class
