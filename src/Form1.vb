' Loads a table of part lengths from an Excel workbook into the grid and plans how to cut those
' parts from stock bars of one fixed length. Button1 reads the sheet into DGV and sorts it by
' name. Button2 expands each row's quantity into single parts and groups them by the name in
' column 0. For each group it runs many random first-fit trials, keeps the layout with the lowest
' waste percentage, and prints it. The form-level fields carry the expanded parts, the group
' boundaries and the grid row count rs between the handlers, so the grid must be sorted by name
' before grouping.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Public Class Form1

    ''' <summary>
    ''' len and nick hold one entry per physical part, so a row with quantity 3 yields three
    ''' entries. ind(g) is the first part index of group g and ind(g+1) is its end, and names(g) is
    ''' that group's name. The loops and checks treat the grid's last row as not being data, hence
    ''' rs - 1.
    ''' </summary>
    Dim len(32767), ind(2047) As Integer, names(32767), nick(32767) As String, i, j, rs As Integer
    

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim fileName As String
        Dim excelApp As Excel.Application
        Dim workbook As Excel.Workbook
        Dim excelWorksheet As Excel.Worksheet


        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "XLS Files (*.xls)|*xls"
        OpenFileDialog.FileName = ""

        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            DGV.SelectAll()
            DGV.ClearSelection()
            DGV.Rows.Clear()
            fileName = OpenFileDialog.FileName
            excelApp = New Excel.Application
            workbook = excelApp.Workbooks.Open(fileName)
            excelWorksheet = CType(workbook.Worksheets.Item("Лист1"), Excel.Worksheet)


            ' Rows are counted from row 1 down to the first empty cell in column A, capped at 256,
            ' and setting i to 257 ends the loop early. For example, cells filled in rows 1–40
            ' give rs = 40.
            rs = 256
            For i = 1 To 256
                If excelWorksheet.Cells(i, 1).value Is Nothing Then
                    rs = i - 1
                    i = 257
                End If
            Next i
            For i = 1 To rs

                DGV.Rows.Add(excelWorksheet.Cells(i, 1).value, excelWorksheet.Cells(i, 2).value, excelWorksheet.Cells(i, 3).value, excelWorksheet.Cells(i, 4).value)
            Next i
            workbook.Close()
            excelApp.Quit()
            ' Each COM object is released explicitly so the Excel process can exit after Quit.
            Call releaseObject(excelApp)
            Call releaseObject(workbook)
            Call releaseObject(excelWorksheet)
            ' Sorting by column 0 puts rows with the same name next to each other, which the
            ' grouping in Button2 depends on.
            DGV.Sort(DGV.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            DGV.Refresh()
            rs = DGV.RowCount
            Button2.Enabled = rs - 1 > 0
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DGV.Sort(DGV.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        DGV.Refresh()


        TextBox5.Clear()
        Button2.Enabled = False
        i = 0 : j = 0
        Dim z, x, y, k, v, s, w, sum, t1, total As Int32
        Dim L, max As Double
        Dim ce, ca, temp, part, n, cnt, rest As Int32
        Dim name As String
        n = 0
        total = 0
        ind(0) = 0
        rs = DGV.RowCount
        ProgressBar1.Visible = True
        ' Walks the sorted rows, where column 1 is the length, column 2 the quantity and column 3
        ' a label. Parts from consecutive rows with the same name form one group.
        While i < rs - 1
            name = DGV.Rows(i).Cells(0).Value
            names(j) = name


            While i < rs - 1 AndAlso name = CStr(DGV.Rows(i).Cells(0).Value)
                t1 = t1 + Val(CStr(DGV.Rows(i).Cells(2).Value))
                For k = 1 To Val(CStr(DGV.Rows(i).Cells(2).Value))
                    len(n) = Val(CStr(DGV.Rows(i).Cells(1).Value))
                    nick(n) = DGV.Rows(i).Cells(3).Value

                    ' A part whose length plus the cut width (TextBox2) reaches the stock length
                    ' (TextBox1) can never fit, so the whole run stops and Button2 stays disabled.
                    If len(n) + Val(TextBox2.Text) >= Val(TextBox1.Text) Then
                        MsgBox("Длина больше заданной " + name + " L=" + len(n).ToString + "+" + TextBox2.Text + ">" + TextBox1.Text)
                        ProgressBar1.Visible = False
                        Exit Sub
                    End If
                    n = n + 1
                Next k

                If i < rs - 1 Then i = i + 1

            End While
            total = total + t1
            t1 = 0
            ' A name with no parts makes no group.
            If n > ind(j) Then j = j + 1
            ' Closes the current group at n, which is also where the next group starts.
            ind(j) = n
        End While

        Dim ls(2047), temp2(2047), ml(2047) As Integer ' длина, остаток на заготовке  из максимальной
        Dim sq(2047), temp3(2047) As Integer
        Dim temp1(total) As Integer
        Dim arr2(2047, 2047)
        Dim len2(2047, 2047) As Integer
        w = j

        ' k is the width lost per cut and x is the bar length. y is trials per part: TextBox3
        ' times 100, or 100 when that value is below 1.
        k = Val(TextBox2.Text)
        x = Val(TextBox1.Text)
        y = Val(TextBox3.Text)
        If y < 1 Then
            y = 100
        Else
            y = y * 100
        End If

        For s = 0 To w - 1
            max = 100
            sum = 0
            For i = ind(s) To ind(s + 1) - 1
                sum = sum + 1
            Next i
            ' Each group gets y*sum+1 random trials, so 5 parts with y = 100 give 501 trials.
            For z = 0 To y * sum

                temp = 0
                sum = 0
                ' temp1 is refilled every trial. A placed part is marked by setting it to -1.
                For i = ind(s) To ind(s + 1) - 1
                    temp1(i - ind(s)) = len(i)
                    sum = sum + 1
                Next i

                part = Int(Rnd() * sum)
                ls(0) = x 'length of cut-off
                v = sum
                ' A random part goes into the first open bar that still has its length plus k
                ' left. If no bar has room, a new bar of length x opens and the inner loop
                ' retries. Drawing a part that is already placed (-1) skips the inner loop and
                ' draws again.
                While v > 0
                    part = Int(Rnd() * sum)
                    While temp1(part) <> -1
                        For i = 0 To temp
                            If ls(i) >= temp1(part) + k Then
                                ls(i) = ls(i) - temp1(part) - k
                                len2(i, sq(i)) = part
                                sq(i) = sq(i) + 1
                                temp1(part) = -1
                                v = v - 1
                                i = temp + 1
                            End If
                        Next i

                        If temp1(part) <> -1 Then
                            temp = temp + 1
                            ls(temp) = x
                            sq(temp) = 0
                        End If
                    End While
                End While

                L = 0
                For i = 0 To temp
                    L = L + ls(i)
                Next i
                ' Waste is the total leftover as a percentage of all bar length used. Example:
                ' with x = 6000, k = 5 and parts 2500, 2000, 2500 placed in that order, the
                ' leftovers are 1490 and 3495, so L = 4985*100/12000 ≈ 41.5.
                L = L * 100 / (x * (temp + 1))

                ' Only a strictly lower waste replaces the kept layout. Since max starts at 100
                ' and every bar keeps less than x, the first trial is always kept.
                If L < max Then
                    max = L
                    ce = temp
                    For i = 0 To temp
                        temp2(i) = sq(i)
                        ml(i) = ls(i)

                        For j = 0 To sq(i) - 1
                            arr2(i, j) = len2(i, j)
                        Next j
                    Next i
                End If

                ' The sq counts must be zeroed because the next trial reuses the same bar slots,
                ' while ls is reset whenever a bar opens.
                For i = 0 To temp
                    sq(i) = 0
                Next i
                ProgressBar1.Value = z * 100 / (y * sum)
            Next z

            TextBox5.AppendText(vbNewLine + " Результат:" + names(s) + " отходы:" + max.ToString("f3") + ", кол-во заготовок:" + (ce + 1).ToString + ", деталей:" + sum.ToString)

            ' Parts inside each kept bar are reordered longest first by swapping, and arr2 holds
            ' part indices relative to ind(s).
            For i = 0 To ce
                For n = 0 To temp2(i) - 1
                    For j = n To temp2(i) - 1
                        If len(arr2(i, j) + ind(s)) > len(arr2(i, n) + ind(s)) Then
                            ca = arr2(i, j)
                            arr2(i, j) = arr2(i, n)
                            arr2(i, n) = ca
                        End If
                    Next j
                Next n
            Next i
            ' Bars are then ordered by their longest part, descending. The key len*2047 - count
            ' breaks ties in favour of bars with fewer parts, as long as part counts stay below
            ' 2047.
            For i = 0 To ce
                For j = i To ce
                    If len(arr2(j, 0) + ind(s)) * 2047 - temp2(j) > len(arr2(i, 0) + ind(s)) * 2047 - temp2(i) Then

                        For n = 0 To temp2(i) - 1
                            temp3(n) = arr2(i, n)
                        Next n
                        cnt = temp2(i)
                        rest = ml(i)
                        For n = 0 To temp2(j) - 1
                            arr2(i, n) = arr2(j, n)
                        Next n
                        temp2(i) = temp2(j)
                        ml(i) = ml(j)
                        For n = 0 To cnt
                            arr2(j, n) = temp3(n)
                        Next n
                        temp2(j) = cnt
                        ml(j) = rest
                    End If
                Next j
            Next i

            ' Each bar prints its leftover, then a line of labels cut to 4 characters, then a line
            ' of lengths in the same order.
            For i = 0 To ce
                TextBox5.AppendText(vbNewLine + " деталь:" + (i + 1).ToString + vbTab + ", остаток:" + ml(i).ToString)
                For j = 0 To temp2(i) - 1
                    TextBox5.AppendText(vbTab + "   " + Microsoft.VisualBasic.Left$(nick(arr2(i, j) + ind(s)), 4))
                Next j
                TextBox5.AppendText(vbNewLine + "        " + vbTab + "          ")
                For j = 0 To temp2(i) - 1
                    TextBox5.AppendText(vbTab + " L=" + len(arr2(i, j) + ind(s)).ToString)
                Next j
            Next i
            TextBox5.AppendText(vbNewLine)
        Next s
        ProgressBar1.Visible = False
        TextBox5.AppendText(vbNewLine + " Расчет завершен")
        Button2.Enabled = rs - 1 > 0
    End Sub


    ''' <summary>
    ''' Releases the COM reference and forces a garbage collection on every call, and any error from
    ''' the release is swallowed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Form2.Show()

    End Sub

    ''' <summary>
    ''' Editing a length box or a grid cell is what re-enables the calculation after a run that
    ''' stopped on an oversize part.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Button2.Enabled = rs - 1 > 0

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Button2.Enabled = rs - 1 > 0

    End Sub

    Private Sub DGV_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        Button2.Enabled = rs - 1 > 0
    End Sub
End Class
