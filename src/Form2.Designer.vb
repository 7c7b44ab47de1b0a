<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(460, 190)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Список деталей готовится в файле *.xls: на листе ""Лист1"" в каждой строке стоят " & _
            "Наименование (столбец A), Длина (B), Кол-во (C) и Деталь (D). Список читается до первой " & _
            "пустой ячейки в столбце A." & vbCrLf & vbCrLf & _
            """Импорт *.xls"" загружает строки в таблицу." & vbCrLf & vbCrLf & _
            """Длина заготовки"" и ""Ширина реза"" задают заготовку и рез, ""Количество итераций"" - " & _
            "число попыток раскроя (х100 на каждую деталь)." & vbCrLf & vbCrLf & _
            """Расчет"" выводит для каждого наименования отходы (%), количество заготовок, а для " & _
            "каждой заготовки - остаток, детали и их длины."
        '
        'Form2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(484, 208)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.Text = "Помощь"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
