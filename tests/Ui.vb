''' <summary>
''' Drives the program's forms as a user would. Modal dialogs block the click that opens them, so
''' a timer answers each one in turn; the text of every message box is kept in Messages.
''' </summary>
Module Ui
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Starts the main form in a new, empty working directory, where DefaultKValues.txt lives.
    ''' </summary>
    Function Start(Optional defaultKValues As String = Nothing) As FrmMain
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        If defaultKValues IsNot Nothing Then
            File.WriteAllText("DefaultKValues.txt", defaultKValues)
        End If
        Dim main As New FrmMain
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Clicks the button and answers the dialogs it opens in order; any further dialog gets OK.
    ''' </summary>
    Sub Click(form As Form, buttonName As String, ParamArray answers() As Action(Of Form))
        Messages.Clear()
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim answered As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso Not answered.Contains(f))
                                    If dialog Is Nothing Then
                                        Exit Sub
                                    End If
                                    answered.Add(dialog)
                                    ' Mono's message box keeps its text in this field.
                                    Dim text As Object = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(dialog)
                                    If text IsNot Nothing Then
                                        Messages.Add(text)
                                    End If
                                    Try
                                        If pending.Count = 0 Then
                                            dialog.DialogResult = DialogResult.OK
                                        Else
                                            pending.Dequeue()(dialog)
                                        End If
                                    Catch ex As Exception
                                        failure = ex
                                        dialog.Close()
                                    End Try
                                End Sub
        ticker.Start()
        Try
            CType(form.Controls(buttonName), Button).PerformClick()
        Finally
            ticker.Dispose()
        End Try
        If failure IsNot Nothing Then
            Throw failure
        End If
        Assert.Empty(pending)
    End Sub

    Function Answer(result As DialogResult) As Action(Of Form)
        Return Sub(dialog) dialog.DialogResult = result
    End Function

    ''' <summary>
    ''' Fills in the file name of Mono's save dialog and clicks Save.
    ''' </summary>
    Function SaveAs(fileName As String) As Action(Of Form)
        Return Sub(dialog)
                   dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Works on the dialog's grid, then closes the dialog.
    ''' </summary>
    Function Edit(gridName As String, work As Action(Of DataGridView)) As Action(Of Form)
        Return Sub(dialog)
                   work?.Invoke(CType(dialog.Controls(gridName), DataGridView))
                   dialog.Close()
               End Sub
    End Function

    ''' <summary>
    ''' Types the text into the cell, as its editing control would receive it.
    ''' </summary>
    Sub TypeInto(grid As DataGridView, column As Integer, row As Integer, text As String)
        grid.CurrentCell = grid(column, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub
End Module
