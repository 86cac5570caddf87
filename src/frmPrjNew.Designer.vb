<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrjNew
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.opnFileNew = New System.Windows.Forms.OpenFileDialog
        Me.btnCreateNew = New System.Windows.Forms.Button
        Me.btnCancelNew = New System.Windows.Forms.Button
        Me.lblNewHelp1 = New System.Windows.Forms.Label
        Me.lblOpenNew = New System.Windows.Forms.Label
        Me.txtObzorNew = New System.Windows.Forms.TextBox
        Me.btnObzorNew = New System.Windows.Forms.Button
        Me.lblCodeNew = New System.Windows.Forms.Label
        Me.cmbCodeNew = New System.Windows.Forms.ComboBox
        Me.lblNewHelp2 = New System.Windows.Forms.Label
        Me.lblPrjNew = New System.Windows.Forms.Label
        Me.txtPrjNew = New System.Windows.Forms.TextBox
        Me.lblLangNew = New System.Windows.Forms.Label
        Me.cmbLangNew = New System.Windows.Forms.ComboBox
        Me.lblNewHelp3 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblLangNew2 = New System.Windows.Forms.Label
        Me.cmbLangNew2 = New System.Windows.Forms.ComboBox
        Me.lblNewHelp5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'opnFileNew
        '
        Me.opnFileNew.Filter = "Приложение|*.exe"
        '
        'btnCreateNew
        '
        Me.btnCreateNew.Location = New System.Drawing.Point(186, 388)
        Me.btnCreateNew.Name = "btnCreateNew"
        Me.btnCreateNew.Size = New System.Drawing.Size(75, 25)
        Me.btnCreateNew.TabIndex = 23
        Me.btnCreateNew.Text = "Создать"
        Me.btnCreateNew.UseVisualStyleBackColor = True
        '
        'btnCancelNew
        '
        Me.btnCancelNew.Location = New System.Drawing.Point(267, 388)
        Me.btnCancelNew.Name = "btnCancelNew"
        Me.btnCancelNew.Size = New System.Drawing.Size(75, 25)
        Me.btnCancelNew.TabIndex = 22
        Me.btnCancelNew.Text = "Отмена"
        Me.btnCancelNew.UseVisualStyleBackColor = True
        '
        'lblNewHelp1
        '
        Me.lblNewHelp1.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewHelp1.Location = New System.Drawing.Point(12, 51)
        Me.lblNewHelp1.Name = "lblNewHelp1"
        Me.lblNewHelp1.Size = New System.Drawing.Size(331, 42)
        Me.lblNewHelp1.TabIndex = 36
        Me.lblNewHelp1.Text = "Программа осуществляет перевод только строк вне ресурсов." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Для локализации ре" & _
            "сурсов используйте предназначенные для этого продукты."
        '
        'lblOpenNew
        '
        Me.lblOpenNew.AutoSize = True
        Me.lblOpenNew.Location = New System.Drawing.Point(12, 13)
        Me.lblOpenNew.Name = "lblOpenNew"
        Me.lblOpenNew.Size = New System.Drawing.Size(159, 13)
        Me.lblOpenNew.TabIndex = 35
        Me.lblOpenNew.Text = "Откройте файл для перевода:"
        '
        'txtObzorNew
        '
        Me.txtObzorNew.Location = New System.Drawing.Point(15, 29)
        Me.txtObzorNew.Name = "txtObzorNew"
        Me.txtObzorNew.ReadOnly = True
        Me.txtObzorNew.Size = New System.Drawing.Size(247, 20)
        Me.txtObzorNew.TabIndex = 34
        '
        'btnObzorNew
        '
        Me.btnObzorNew.Location = New System.Drawing.Point(268, 29)
        Me.btnObzorNew.Name = "btnObzorNew"
        Me.btnObzorNew.Size = New System.Drawing.Size(75, 21)
        Me.btnObzorNew.TabIndex = 33
        Me.btnObzorNew.Text = "Обзор"
        Me.btnObzorNew.UseVisualStyleBackColor = True
        '
        'lblCodeNew
        '
        Me.lblCodeNew.AutoSize = True
        Me.lblCodeNew.Location = New System.Drawing.Point(12, 122)
        Me.lblCodeNew.Name = "lblCodeNew"
        Me.lblCodeNew.Size = New System.Drawing.Size(65, 13)
        Me.lblCodeNew.TabIndex = 37
        Me.lblCodeNew.Text = "Кодировка:"
        '
        'cmbCodeNew
        '
        Me.cmbCodeNew.ItemHeight = 13
        Me.cmbCodeNew.Items.AddRange(New Object() {"ASCII", "Unicode"})
        Me.cmbCodeNew.Location = New System.Drawing.Point(107, 119)
        Me.cmbCodeNew.Name = "cmbCodeNew"
        Me.cmbCodeNew.Size = New System.Drawing.Size(234, 21)
        Me.cmbCodeNew.TabIndex = 38
        '
        'lblNewHelp2
        '
        Me.lblNewHelp2.Location = New System.Drawing.Point(12, 143)
        Me.lblNewHelp2.Name = "lblNewHelp2"
        Me.lblNewHelp2.Size = New System.Drawing.Size(330, 57)
        Me.lblNewHelp2.TabIndex = 39
        Me.lblNewHelp2.Text = "Кодировкой определяется сколько байт будет использоваться для одного символа." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ASCII - 1 бай" & _
            "т на символ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Unicode - 2 байта на символ"
        '
        'lblPrjNew
        '
        Me.lblPrjNew.AutoSize = True
        Me.lblPrjNew.Location = New System.Drawing.Point(11, 328)
        Me.lblPrjNew.Name = "lblPrjNew"
        Me.lblPrjNew.Size = New System.Drawing.Size(104, 13)
        Me.lblPrjNew.TabIndex = 40
        Me.lblPrjNew.Text = "Название проекта:"
        '
        'txtPrjNew
        '
        Me.txtPrjNew.Location = New System.Drawing.Point(14, 345)
        Me.txtPrjNew.Name = "txtPrjNew"
        Me.txtPrjNew.Size = New System.Drawing.Size(327, 20)
        Me.txtPrjNew.TabIndex = 41
        '
        'lblLangNew
        '
        Me.lblLangNew.AutoSize = True
        Me.lblLangNew.Location = New System.Drawing.Point(12, 214)
        Me.lblLangNew.Name = "lblLangNew"
        Me.lblLangNew.Size = New System.Drawing.Size(76, 13)
        Me.lblLangNew.TabIndex = 42
        Me.lblLangNew.Text = "Родной язык:"
        '
        'cmbLangNew
        '
        Me.cmbLangNew.FormattingEnabled = True
        Me.cmbLangNew.Items.AddRange(New Object() {"Китайский", "Английский", "Русский"})
        Me.cmbLangNew.Location = New System.Drawing.Point(107, 211)
        Me.cmbLangNew.Name = "cmbLangNew"
        Me.cmbLangNew.Size = New System.Drawing.Size(234, 21)
        Me.cmbLangNew.TabIndex = 43
        '
        'lblNewHelp3
        '
        Me.lblNewHelp3.Location = New System.Drawing.Point(12, 235)
        Me.lblNewHelp3.Name = "lblNewHelp3"
        Me.lblNewHelp3.Size = New System.Drawing.Size(330, 17)
        Me.lblNewHelp3.TabIndex = 44
        Me.lblNewHelp3.Text = "Выберите язык, с которого Вы желаете перевести программу"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(11, 399)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(169, 14)
        Me.ProgressBar1.TabIndex = 45
        Me.ProgressBar1.Visible = False
        '
        'lblLangNew2
        '
        Me.lblLangNew2.AutoSize = True
        Me.lblLangNew2.Location = New System.Drawing.Point(12, 273)
        Me.lblLangNew2.Name = "lblLangNew2"
        Me.lblLangNew2.Size = New System.Drawing.Size(89, 13)
        Me.lblLangNew2.TabIndex = 46
        Me.lblLangNew2.Text = "Язык перевода:"
        '
        'cmbLangNew2
        '
        Me.cmbLangNew2.FormattingEnabled = True
        Me.cmbLangNew2.Items.AddRange(New Object() {"Китайский", "Английский", "Русский"})
        Me.cmbLangNew2.Location = New System.Drawing.Point(107, 270)
        Me.cmbLangNew2.Name = "cmbLangNew2"
        Me.cmbLangNew2.Size = New System.Drawing.Size(234, 21)
        Me.cmbLangNew2.TabIndex = 47
        '
        'lblNewHelp5
        '
        Me.lblNewHelp5.Location = New System.Drawing.Point(12, 294)
        Me.lblNewHelp5.Name = "lblNewHelp5"
        Me.lblNewHelp5.Size = New System.Drawing.Size(330, 17)
        Me.lblNewHelp5.TabIndex = 48
        Me.lblNewHelp5.Text = "Выберите язык, на который Вы желаете перевести программу"
        '
        'frmPrjNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(354, 425)
        Me.Controls.Add(Me.lblNewHelp5)
        Me.Controls.Add(Me.cmbLangNew2)
        Me.Controls.Add(Me.lblLangNew2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblNewHelp3)
        Me.Controls.Add(Me.cmbLangNew)
        Me.Controls.Add(Me.lblLangNew)
        Me.Controls.Add(Me.txtPrjNew)
        Me.Controls.Add(Me.lblPrjNew)
        Me.Controls.Add(Me.lblNewHelp2)
        Me.Controls.Add(Me.cmbCodeNew)
        Me.Controls.Add(Me.lblCodeNew)
        Me.Controls.Add(Me.lblNewHelp1)
        Me.Controls.Add(Me.lblOpenNew)
        Me.Controls.Add(Me.txtObzorNew)
        Me.Controls.Add(Me.btnObzorNew)
        Me.Controls.Add(Me.btnCreateNew)
        Me.Controls.Add(Me.btnCancelNew)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrjNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Новый проект"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opnFileNew As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCreateNew As System.Windows.Forms.Button
    Friend WithEvents btnCancelNew As System.Windows.Forms.Button
    Friend WithEvents lblNewHelp1 As System.Windows.Forms.Label
    Friend WithEvents lblOpenNew As System.Windows.Forms.Label
    Friend WithEvents txtObzorNew As System.Windows.Forms.TextBox
    Friend WithEvents btnObzorNew As System.Windows.Forms.Button
    Friend WithEvents lblCodeNew As System.Windows.Forms.Label
    Friend WithEvents cmbCodeNew As System.Windows.Forms.ComboBox
    Friend WithEvents lblNewHelp2 As System.Windows.Forms.Label
    Friend WithEvents lblPrjNew As System.Windows.Forms.Label
    Friend WithEvents txtPrjNew As System.Windows.Forms.TextBox
    Friend WithEvents lblLangNew As System.Windows.Forms.Label
    Friend WithEvents cmbLangNew As System.Windows.Forms.ComboBox
    Friend WithEvents lblNewHelp3 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblLangNew2 As System.Windows.Forms.Label
    Friend WithEvents cmbLangNew2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblNewHelp5 As System.Windows.Forms.Label
End Class
