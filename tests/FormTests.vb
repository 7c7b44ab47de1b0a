''' <summary>
''' UI tests that drive Form1 in-process and check its grid, its text output and whether Button2 is
''' enabled. Imported shows a Form1, queues a timer reply that types a file path into the open-file
''' dialog and accepts it, then clicks Button1. Answer must be queued before the click that opens a
''' modal window, because PerformClick does not return until that window closes. Setting the
''' invariant culture makes the expected numbers read with a dot. One test instead starts the built
''' program under mono as a separate process.
''' </summary>
Public Class FormTests

    ''' <summary>Answers the next modal window (the file dialog or a message) from a timer, as a user would.</summary>
    Private Sub Answer(ByVal reply As Action(Of Form))
        ' The timer ticks on the UI thread, so it keeps firing inside the modal window's own
        ' message loop.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Takes the most recently opened modal window. If none is open
                                   ' yet, the tick returns and polls again 200 ms later.
                                   Dim modal = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(window) window.Modal)
                                   If modal Is Nothing Then Return
                                   ' Stopped before replying so each call answers exactly one
                                   ' window.
                                   timer.Dispose()
                                   reply(modal)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Form1 shown, with a file of tests/ imported through "Импорт *.xls" and its file name box.</summary>
    Private Function Imported(Optional ByVal file As String = "parts.xls") As Form1
        ' Fixes culture-dependent number formatting so that output such as 16.667 uses a dot.
        Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Dim form As New Form1
        form.Show()
        Answer(Sub(dialog)
                   ' The dialog's editable file-name box is the ComboBox with DropDown style. The
                   ' .xls files are looked up beside the test binaries.
                   dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text =
                       Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file)
                   dialog.AcceptButton.PerformClick()
               End Sub)
        form.Button1.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub StartOpensTheMainWindowAndKeepsRunning()
        ' The quotes keep a path with spaces as one argument. If the program has not exited after
        ' 4 seconds, it counts as running.
        Using program = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe") & """")
            Thread.Sleep(4000)
            Dim running = Not program.HasExited
            ' Killed so the window does not outlive the test.
            If running Then program.Kill()
            Assert.True(running)
        End Using
    End Sub

    <Fact>
    Public Sub HelpMenuOpensForm2()
        Using form As New Form1
            form.Show()
            form.AboutToolStripMenuItem.PerformClick()
            ' Single fails if the menu opened no Form2 or more than one.
            Dim help = Application.OpenForms.OfType(Of Form2).Single()
            Assert.True(help.Visible)
            Assert.Contains("Лист1", help.Label1.Text)
            ' Closed so that it does not stay in OpenForms, which later Single checks count.
            help.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ImportFillsTheGridFromSheet1UpToTheFirstEmptyCellSortedByName()
        Using form = Imported()
            ' Each real row is joined with | so that rows compare as whole strings.
            Dim rows = From row In form.DGV.Rows.Cast(Of DataGridViewRow)() Where Not row.IsNewRow
                       Select String.Join("|", From cell In row.Cells.Cast(Of DataGridViewCell)() Select cell.Value)
            Assert.Equal({"Труба", "Труба", "Труба", "Уголок", "Уголок"}, rows.Select(Function(row) row.Split("|"c)(0)))
            ' The whole rows are sorted before comparing because their order within one name is
            ' not asserted.
            Assert.Equal({"Труба|1095|3|Раскос", "Труба|1995|3|Ригель", "Труба|2895|3|Стойка", "Уголок|2995|2|Перемычка", "Уголок|3995|1|Полка"},
                         rows.OrderBy(Function(row) row))
            Assert.True(form.Button2.Enabled)
        End Using
        ' A list that fills all 256 rows that the import reads comes in whole.
        Using form = Imported("long.xls")
            Assert.Equal(256, form.DGV.Rows.Cast(Of DataGridViewRow).Count(Function(row) Not row.IsNewRow))
        End Using
    End Sub

    <Fact>
    Public Sub CalculationPrintsTheLeastWastefulPlanForEachName()
        Using form = Imported()
            form.Button2.PerformClick()
            ' Tabs are shown as " | ". The figures fit 6000-long stock with 5 added per part.
            ' Уголок: 3995+5 leaves 2000, and 2995+5 twice leaves 0, so waste is 2000/12000 =
            ' 16.667.
            Assert.Equal({"",
                          " Результат:Труба отходы:0.000, кол-во заготовок:3, деталей:9",
                          " деталь:1 | , остаток:0 |    Стой |    Риге |    Раск",
                          "         |            |  L=2895 |  L=1995 |  L=1095",
                          " деталь:2 | , остаток:0 |    Стой |    Риге |    Раск",
                          "         |            |  L=2895 |  L=1995 |  L=1095",
                          " деталь:3 | , остаток:0 |    Стой |    Риге |    Раск",
                          "         |            |  L=2895 |  L=1995 |  L=1095",
                          "",
                          " Результат:Уголок отходы:16.667, кол-во заготовок:2, деталей:3",
                          " деталь:1 | , остаток:2000 |    Полк",
                          "         |            |  L=3995",
                          " деталь:2 | , остаток:0 |    Пере |    Пере",
                          "         |            |  L=2995 |  L=2995",
                          "",
                          " Расчет завершен"}, form.TextBox5.Lines.Select(Function(line) line.Replace(vbTab, " | ")))
            Assert.True(form.Button2.Enabled)
            ' A part of length 0 and a row with no name are cut like any other; a name with no parts gets no plan.
            form.DGV.Rows.Add("Балка", "1000", "0", "Нет")
            form.DGV.Rows.Add("Швеллер", "", "2", "Пустая")
            form.DGV.Rows.Add(Nothing, "1000", "1", "Рама")
            form.Button2.PerformClick()
            Assert.DoesNotContain("Балка", form.TextBox5.Text)
            ' Skip(15) passes the two earlier plans and their blank lines. Швеллер: 0+5 twice
            ' leaves 5990, and 5990/6000 = 99.833.
            Assert.Equal({" Результат:Швеллер отходы:99.833, кол-во заготовок:1, деталей:2",
                          " деталь:1 | , остаток:5990 |    Пуст |    Пуст",
                          "         |            |  L=0 |  L=0",
                          "",
                          " Результат: отходы:83.250, кол-во заготовок:1, деталей:1",
                          " деталь:1 | , остаток:4995 |    Рама",
                          "         |            |  L=1000",
                          "",
                          " Расчет завершен"}, form.TextBox5.Lines.Skip(15).Select(Function(line) line.Replace(vbTab, " | ")))
        End Using
    End Sub

    <Fact>
    Public Sub OverLengthPartStopsTheCalculationUntilAnInputIsEdited()
        Using form = Imported()
            Dim message As String = Nothing
            ' Mono's message window keeps its text in the field msgbox_text.
            Dim calculate = Sub()
                                Answer(Sub(box)
                                           ' The private field is read by reflection, then OK
                                           ' closes the message.
                                           message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                                           box.AcceptButton.PerformClick()
                                       End Sub)
                                form.Button2.PerformClick()
                                Assert.False(form.Button2.Enabled)
                            End Sub
            ' A total equal to the stock length, 2895+5 against 2900, is still refused.
            form.TextBox1.Text = "2900"
            calculate()
            Assert.Equal("Длина больше заданной Труба L=2895+5>2900", message)
            Assert.Equal("", form.TextBox5.Text)
            form.TextBox1.Text = "2899"
            ' Editing TextBox1 is enough to re-enable Button2.
            Assert.True(form.Button2.Enabled)
            calculate()
            ' With 4 added the total is 2899, equal to the stock again, so it is refused again.
            form.TextBox2.Text = "4"
            Assert.True(form.Button2.Enabled)
            calculate()
            Assert.Equal("Длина больше заданной Труба L=2895+4>2899", message)
            ' Beginning and ending an edit on a grid cell without changing its value also
            ' re-enables Button2.
            form.DGV.CurrentCell = form.DGV(1, 0)
            form.DGV.BeginEdit(False)
            form.DGV.EndEdit()
            Assert.True(form.Button2.Enabled)
        End Using
    End Sub
End Class
