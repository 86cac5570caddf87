<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.menuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuitemNewPrj = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuitemLoadPrj = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuitemSavePrj = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuitemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuService = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuitemScan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuitemCreateFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuitemLoadTrans = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОПрограммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СправкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОПрограммеToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.opndlgPrj = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStrCount = New System.Windows.Forms.Label()
        Me.lblTransCount = New System.Windows.Forms.Label()
        Me.lblPrj = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lstRefer2 = New System.Windows.Forms.ListBox()
        Me.lstRefer = New System.Windows.Forms.ListBox()
        Me.txtRefer = New System.Windows.Forms.TextBox()
        Me.lblRefer = New System.Windows.Forms.Label()
        Me.txtStrView = New System.Windows.Forms.TextBox()
        Me.txtHexView = New System.Windows.Forms.TextBox()
        Me.txtStrTrans = New System.Windows.Forms.TextBox()
        Me.txtStrOrig = New System.Windows.Forms.TextBox()
        Me.lstStrTrans = New System.Windows.Forms.ListBox()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.lstStr = New System.Windows.Forms.ListBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lstAddr = New System.Windows.Forms.ListBox()
        Me.lblEditAddr = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.txtStr = New System.Windows.Forms.TabControl()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.lblNPrj = New System.Windows.Forms.Label()
        Me.lblStrCountUp = New System.Windows.Forms.Label()
        Me.lblTransCountUp = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.menuMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.txtStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuMain
        '
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuService, Me.ОПрограммеToolStripMenuItem})
        Me.menuMain.Location = New System.Drawing.Point(0, 0)
        Me.menuMain.Name = "menuMain"
        Me.menuMain.Size = New System.Drawing.Size(763, 24)
        Me.menuMain.TabIndex = 1
        Me.menuMain.Text = "menuMain"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuitemNewPrj, Me.mnuitemLoadPrj, Me.mnuitemSavePrj, Me.ToolStripMenuItem1, Me.mnuitemExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(45, 20)
        Me.mnuFile.Text = "Файл"
        '
        'mnuitemNewPrj
        '
        Me.mnuitemNewPrj.Name = "mnuitemNewPrj"
        Me.mnuitemNewPrj.Size = New System.Drawing.Size(179, 22)
        Me.mnuitemNewPrj.Text = "Новый проект"
        '
        'mnuitemLoadPrj
        '
        Me.mnuitemLoadPrj.Name = "mnuitemLoadPrj"
        Me.mnuitemLoadPrj.Size = New System.Drawing.Size(179, 22)
        Me.mnuitemLoadPrj.Text = "Загрузить проект"
        '
        'mnuitemSavePrj
        '
        Me.mnuitemSavePrj.Name = "mnuitemSavePrj"
        Me.mnuitemSavePrj.Size = New System.Drawing.Size(179, 22)
        Me.mnuitemSavePrj.Text = "Сохранить проект"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(176, 6)
        '
        'mnuitemExit
        '
        Me.mnuitemExit.Name = "mnuitemExit"
        Me.mnuitemExit.Size = New System.Drawing.Size(179, 22)
        Me.mnuitemExit.Text = "Выход"
        '
        'mnuService
        '
        Me.mnuService.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuitemScan, Me.ToolStripMenuItem5, Me.mnuitemCreateFile, Me.mnuitemLoadTrans})
        Me.mnuService.Name = "mnuService"
        Me.mnuService.Size = New System.Drawing.Size(55, 20)
        Me.mnuService.Text = "Сервис"
        '
        'mnuitemScan
        '
        Me.mnuitemScan.Name = "mnuitemScan"
        Me.mnuitemScan.Size = New System.Drawing.Size(203, 22)
        Me.mnuitemScan.Text = "Сканировать"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(200, 6)
        '
        'mnuitemCreateFile
        '
        Me.mnuitemCreateFile.Name = "mnuitemCreateFile"
        Me.mnuitemCreateFile.Size = New System.Drawing.Size(203, 22)
        Me.mnuitemCreateFile.Text = "Создать готовый файл"
        '
        'mnuitemLoadTrans
        '
        Me.mnuitemLoadTrans.Name = "mnuitemLoadTrans"
        Me.mnuitemLoadTrans.Size = New System.Drawing.Size(203, 22)
        Me.mnuitemLoadTrans.Text = "Загрузить перевод"
        '
        'ОПрограммеToolStripMenuItem
        '
        Me.ОПрограммеToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.СправкаToolStripMenuItem, Me.ОПрограммеToolStripMenuItem1})
        Me.ОПрограммеToolStripMenuItem.Name = "ОПрограммеToolStripMenuItem"
        Me.ОПрограммеToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ОПрограммеToolStripMenuItem.Text = "Помощь"
        '
        'СправкаToolStripMenuItem
        '
        Me.СправкаToolStripMenuItem.Name = "СправкаToolStripMenuItem"
        Me.СправкаToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.СправкаToolStripMenuItem.Text = "Справка"
        '
        'ОПрограммеToolStripMenuItem1
        '
        Me.ОПрограммеToolStripMenuItem1.Name = "ОПрограммеToolStripMenuItem1"
        Me.ОПрограммеToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ОПрограммеToolStripMenuItem1.Text = "О программе"
        '
        'opndlgPrj
        '
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(442, 500)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(317, 15)
        Me.ProgressBar1.TabIndex = 9
        Me.ProgressBar1.Visible = False
        '
        'lblStrCount
        '
        Me.lblStrCount.AutoSize = True
        Me.lblStrCount.Location = New System.Drawing.Point(128, 514)
        Me.lblStrCount.Name = "lblStrCount"
        Me.lblStrCount.Size = New System.Drawing.Size(13, 13)
        Me.lblStrCount.TabIndex = 10
        Me.lblStrCount.Text = "0"
        '
        'lblTransCount
        '
        Me.lblTransCount.AutoSize = True
        Me.lblTransCount.Location = New System.Drawing.Point(220, 514)
        Me.lblTransCount.Name = "lblTransCount"
        Me.lblTransCount.Size = New System.Drawing.Size(13, 13)
        Me.lblTransCount.TabIndex = 11
        Me.lblTransCount.Text = "0"
        '
        'lblPrj
        '
        Me.lblPrj.AutoSize = True
        Me.lblPrj.Location = New System.Drawing.Point(4, 514)
        Me.lblPrj.Name = "lblPrj"
        Me.lblPrj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrj.Size = New System.Drawing.Size(49, 13)
        Me.lblPrj.TabIndex = 12
        Me.lblPrj.Text = "<Пусто>"
        Me.lblPrj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lstRefer2)
        Me.TabPage1.Controls.Add(Me.lstRefer)
        Me.TabPage1.Controls.Add(Me.txtRefer)
        Me.TabPage1.Controls.Add(Me.lblRefer)
        Me.TabPage1.Controls.Add(Me.txtStrView)
        Me.TabPage1.Controls.Add(Me.txtHexView)
        Me.TabPage1.Controls.Add(Me.txtStrTrans)
        Me.TabPage1.Controls.Add(Me.txtStrOrig)
        Me.TabPage1.Controls.Add(Me.lstStrTrans)
        Me.TabPage1.Controls.Add(Me.txtAddr)
        Me.TabPage1.Controls.Add(Me.lstStr)
        Me.TabPage1.Controls.Add(Me.btnClear)
        Me.TabPage1.Controls.Add(Me.lstAddr)
        Me.TabPage1.Controls.Add(Me.lblEditAddr)
        Me.TabPage1.Controls.Add(Me.btnUpdate)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(754, 442)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "StringView"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lstRefer2
        '
        Me.lstRefer2.Enabled = False
        Me.lstRefer2.FormattingEnabled = True
        Me.lstRefer2.Location = New System.Drawing.Point(113, 285)
        Me.lstRefer2.Name = "lstRefer2"
        Me.lstRefer2.Size = New System.Drawing.Size(101, 56)
        Me.lstRefer2.TabIndex = 17
        '
        'lstRefer
        '
        Me.lstRefer.FormattingEnabled = True
        Me.lstRefer.Location = New System.Drawing.Point(6, 285)
        Me.lstRefer.Name = "lstRefer"
        Me.lstRefer.Size = New System.Drawing.Size(101, 56)
        Me.lstRefer.TabIndex = 16
        '
        'txtRefer
        '
        Me.txtRefer.Enabled = False
        Me.txtRefer.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtRefer.HideSelection = False
        Me.txtRefer.Location = New System.Drawing.Point(219, 285)
        Me.txtRefer.Multiline = True
        Me.txtRefer.Name = "txtRefer"
        Me.txtRefer.Size = New System.Drawing.Size(527, 56)
        Me.txtRefer.TabIndex = 15
        '
        'lblRefer
        '
        Me.lblRefer.AutoSize = True
        Me.lblRefer.Location = New System.Drawing.Point(6, 269)
        Me.lblRefer.Name = "lblRefer"
        Me.lblRefer.Size = New System.Drawing.Size(101, 13)
        Me.lblRefer.TabIndex = 13
        Me.lblRefer.Text = "Ссылки на строку:"
        '
        'txtStrView
        '
        Me.txtStrView.Enabled = False
        Me.txtStrView.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtStrView.HideSelection = False
        Me.txtStrView.Location = New System.Drawing.Point(567, 357)
        Me.txtStrView.Multiline = True
        Me.txtStrView.Name = "txtStrView"
        Me.txtStrView.Size = New System.Drawing.Size(181, 79)
        Me.txtStrView.TabIndex = 12
        '
        'txtHexView
        '
        Me.txtHexView.Enabled = False
        Me.txtHexView.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtHexView.HideSelection = False
        Me.txtHexView.Location = New System.Drawing.Point(6, 357)
        Me.txtHexView.Multiline = True
        Me.txtHexView.Name = "txtHexView"
        Me.txtHexView.Size = New System.Drawing.Size(564, 79)
        Me.txtHexView.TabIndex = 11
        '
        'txtStrTrans
        '
        Me.txtStrTrans.Location = New System.Drawing.Point(469, 7)
        Me.txtStrTrans.Multiline = True
        Me.txtStrTrans.Name = "txtStrTrans"
        Me.txtStrTrans.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStrTrans.Size = New System.Drawing.Size(277, 43)
        Me.txtStrTrans.TabIndex = 10
        '
        'txtStrOrig
        '
        Me.txtStrOrig.BackColor = System.Drawing.Color.White
        Me.txtStrOrig.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtStrOrig.Location = New System.Drawing.Point(193, 7)
        Me.txtStrOrig.Multiline = True
        Me.txtStrOrig.Name = "txtStrOrig"
        Me.txtStrOrig.ReadOnly = True
        Me.txtStrOrig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStrOrig.Size = New System.Drawing.Size(277, 43)
        Me.txtStrOrig.TabIndex = 9
        '
        'lstStrTrans
        '
        Me.lstStrTrans.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lstStrTrans.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstStrTrans.FormattingEnabled = True
        Me.lstStrTrans.ItemHeight = 15
        Me.lstStrTrans.Location = New System.Drawing.Point(469, 51)
        Me.lstStrTrans.Name = "lstStrTrans"
        Me.lstStrTrans.Size = New System.Drawing.Size(278, 214)
        Me.lstStrTrans.TabIndex = 8
        '
        'txtAddr
        '
        Me.txtAddr.Location = New System.Drawing.Point(6, 30)
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.ReadOnly = True
        Me.txtAddr.Size = New System.Drawing.Size(100, 20)
        Me.txtAddr.TabIndex = 2
        '
        'lstStr
        '
        Me.lstStr.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lstStr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstStr.FormattingEnabled = True
        Me.lstStr.ItemHeight = 15
        Me.lstStr.Location = New System.Drawing.Point(193, 51)
        Me.lstStr.Name = "lstStr"
        Me.lstStr.Size = New System.Drawing.Size(277, 214)
        Me.lstStr.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(112, 54)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 20)
        Me.btnClear.TabIndex = 7
        Me.btnClear.Text = "Очистить"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lstAddr
        '
        Me.lstAddr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAddr.FormattingEnabled = True
        Me.lstAddr.Location = New System.Drawing.Point(6, 54)
        Me.lstAddr.Name = "lstAddr"
        Me.lstAddr.Size = New System.Drawing.Size(100, 212)
        Me.lstAddr.TabIndex = 5
        '
        'lblEditAddr
        '
        Me.lblEditAddr.AutoSize = True
        Me.lblEditAddr.Location = New System.Drawing.Point(6, 14)
        Me.lblEditAddr.Name = "lblEditAddr"
        Me.lblEditAddr.Size = New System.Drawing.Size(79, 13)
        Me.lblEditAddr.TabIndex = 3
        Me.lblEditAddr.Text = "Адрес строки:"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(112, 30)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 20)
        Me.btnUpdate.TabIndex = 4
        Me.btnUpdate.Text = "Обновить"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'txtStr
        '
        Me.txtStr.Controls.Add(Me.TabPage1)
        Me.txtStr.Location = New System.Drawing.Point(0, 27)
        Me.txtStr.Name = "txtStr"
        Me.txtStr.SelectedIndex = 0
        Me.txtStr.Size = New System.Drawing.Size(762, 468)
        Me.txtStr.TabIndex = 8
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProgress.Location = New System.Drawing.Point(448, 515)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(0, 12)
        Me.lblProgress.TabIndex = 13
        '
        'lblNPrj
        '
        Me.lblNPrj.AutoSize = True
        Me.lblNPrj.Location = New System.Drawing.Point(4, 498)
        Me.lblNPrj.Name = "lblNPrj"
        Me.lblNPrj.Size = New System.Drawing.Size(104, 13)
        Me.lblNPrj.TabIndex = 14
        Me.lblNPrj.Text = "Название проекта:"
        '
        'lblStrCountUp
        '
        Me.lblStrCountUp.AutoSize = True
        Me.lblStrCountUp.Location = New System.Drawing.Point(128, 498)
        Me.lblStrCountUp.Name = "lblStrCountUp"
        Me.lblStrCountUp.Size = New System.Drawing.Size(72, 13)
        Me.lblStrCountUp.TabIndex = 15
        Me.lblStrCountUp.Text = "Всего строк:"
        '
        'lblTransCountUp
        '
        Me.lblTransCountUp.AutoSize = True
        Me.lblTransCountUp.Location = New System.Drawing.Point(220, 498)
        Me.lblTransCountUp.Name = "lblTransCountUp"
        Me.lblTransCountUp.Size = New System.Drawing.Size(104, 13)
        Me.lblTransCountUp.TabIndex = 16
        Me.lblTransCountUp.Text = "Переведено строк:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 342)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Физический адрес"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(111, 342)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Виртуальный адрес"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 529)
        Me.Controls.Add(Me.lblTransCountUp)
        Me.Controls.Add(Me.lblStrCountUp)
        Me.Controls.Add(Me.lblNPrj)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblPrj)
        Me.Controls.Add(Me.lblTransCount)
        Me.Controls.Add(Me.lblStrCount)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtStr)
        Me.Controls.Add(Me.menuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.menuMain
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TranString"
        Me.menuMain.ResumeLayout(False)
        Me.menuMain.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.txtStr.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents menuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuitemExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opndlgPrj As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStrCount As System.Windows.Forms.Label
    Friend WithEvents lblTransCount As System.Windows.Forms.Label
    Friend WithEvents mnuitemNewPrj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPrj As System.Windows.Forms.Label
    Friend WithEvents mnuService As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuitemScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents lstStr As System.Windows.Forms.ListBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lstAddr As System.Windows.Forms.ListBox
    Friend WithEvents lblEditAddr As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents txtStr As System.Windows.Forms.TabControl
    Friend WithEvents mnuitemSavePrj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstStrTrans As System.Windows.Forms.ListBox
    Friend WithEvents txtStrTrans As System.Windows.Forms.TextBox
    Friend WithEvents txtStrOrig As System.Windows.Forms.TextBox
    Friend WithEvents txtHexView As System.Windows.Forms.TextBox
    Friend WithEvents txtStrView As System.Windows.Forms.TextBox
    Friend WithEvents lblRefer As System.Windows.Forms.Label
    Friend WithEvents txtRefer As System.Windows.Forms.TextBox
    Friend WithEvents lstRefer As System.Windows.Forms.ListBox
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblNPrj As System.Windows.Forms.Label
    Friend WithEvents mnuitemLoadPrj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuitemCreateFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuitemLoadTrans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblStrCountUp As System.Windows.Forms.Label
    Friend WithEvents lblTransCountUp As System.Windows.Forms.Label
    Friend WithEvents lstRefer2 As System.Windows.Forms.ListBox
    Friend WithEvents ОПрограммеToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СправкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ОПрограммеToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
