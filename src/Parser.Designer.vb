<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Parser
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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ФайлToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ОткрытьToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ВыходToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ВыполнитьToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ПоискВредоностныхПрограммToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.НайтиНесовсместимыйСофтToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 18)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(873, 276)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.WordWrap = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ФайлToolStripMenuItem, Me.ВыполнитьToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(885, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ФайлToolStripMenuItem
        '
        Me.ФайлToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ОткрытьToolStripMenuItem, Me.ВыходToolStripMenuItem})
        Me.ФайлToolStripMenuItem.Name = "ФайлToolStripMenuItem"
        Me.ФайлToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ФайлToolStripMenuItem.Text = "Файл"
        '
        'ОткрытьToolStripMenuItem
        '
        Me.ОткрытьToolStripMenuItem.Name = "ОткрытьToolStripMenuItem"
        Me.ОткрытьToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.ОткрытьToolStripMenuItem.Text = "Открыть"
        '
        'ВыходToolStripMenuItem
        '
        Me.ВыходToolStripMenuItem.Name = "ВыходToolStripMenuItem"
        Me.ВыходToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.ВыходToolStripMenuItem.Text = "Выход"
        '
        'ВыполнитьToolStripMenuItem
        '
        Me.ВыполнитьToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ПоискВредоностныхПрограммToolStripMenuItem, Me.НайтиНесовсместимыйСофтToolStripMenuItem})
        Me.ВыполнитьToolStripMenuItem.Name = "ВыполнитьToolStripMenuItem"
        Me.ВыполнитьToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.ВыполнитьToolStripMenuItem.Text = "Выполнить"
        '
        'ПоискВредоностныхПрограммToolStripMenuItem
        '
        Me.ПоискВредоностныхПрограммToolStripMenuItem.Name = "ПоискВредоностныхПрограммToolStripMenuItem"
        Me.ПоискВредоностныхПрограммToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ПоискВредоностныхПрограммToolStripMenuItem.Text = "malware"
        '
        'НайтиНесовсместимыйСофтToolStripMenuItem
        '
        Me.НайтиНесовсместимыйСофтToolStripMenuItem.Name = "НайтиНесовсместимыйСофтToolStripMenuItem"
        Me.НайтиНесовсместимыйСофтToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.НайтиНесовсместимыйСофтToolStripMenuItem.Text = "найти несовместимый софт"
        '
        'Parser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(885, 347)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Parser"
        Me.Text = "Parser"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ФайлToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ОткрытьToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ВыходToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ВыполнитьToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ПоискВредоностныхПрограммToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents НайтиНесовсместимыйСофтToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
