<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpView = New System.Windows.Forms.GroupBox()
        Me.chkButtonImage = New System.Windows.Forms.CheckBox()
        Me.chkAutoResize = New System.Windows.Forms.CheckBox()
        Me.chkGridShow = New System.Windows.Forms.CheckBox()
        Me.grpMenuStyle = New System.Windows.Forms.GroupBox()
        Me.cmbMenuStyle = New System.Windows.Forms.ComboBox()
        Me.grpButtonSize = New System.Windows.Forms.GroupBox()
        Me.nupButton = New System.Windows.Forms.NumericUpDown()
        Me.grpImageSize = New System.Windows.Forms.GroupBox()
        Me.nupButtonImageWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nupButtonImageHeight = New System.Windows.Forms.NumericUpDown()
        Me.grpSize = New System.Windows.Forms.GroupBox()
        Me.nupMenuIconWidth = New System.Windows.Forms.NumericUpDown()
        Me.lblX = New System.Windows.Forms.Label()
        Me.nupMenuIconHeight = New System.Windows.Forms.NumericUpDown()
        Me.chkMenuImage = New System.Windows.Forms.CheckBox()
        Me.grpOther = New System.Windows.Forms.GroupBox()
        Me.chkIconCPL = New System.Windows.Forms.CheckBox()
        Me.chkAdminCheck = New System.Windows.Forms.CheckBox()
        Me.chkMemory = New System.Windows.Forms.CheckBox()
        Me.grpLanguage = New System.Windows.Forms.GroupBox()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.grpView.SuspendLayout()
        Me.grpMenuStyle.SuspendLayout()
        Me.grpButtonSize.SuspendLayout()
        CType(Me.nupButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImageSize.SuspendLayout()
        CType(Me.nupButtonImageWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupButtonImageHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSize.SuspendLayout()
        CType(Me.nupMenuIconWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupMenuIconHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOther.SuspendLayout()
        Me.grpLanguage.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(381, 355)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(98, 28)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(500, 355)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(98, 28)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpView
        '
        Me.grpView.Controls.Add(Me.chkButtonImage)
        Me.grpView.Controls.Add(Me.chkAutoResize)
        Me.grpView.Controls.Add(Me.chkGridShow)
        Me.grpView.Controls.Add(Me.grpMenuStyle)
        Me.grpView.Controls.Add(Me.grpButtonSize)
        Me.grpView.Controls.Add(Me.grpImageSize)
        Me.grpView.Controls.Add(Me.grpSize)
        Me.grpView.Controls.Add(Me.chkMenuImage)
        Me.grpView.Location = New System.Drawing.Point(12, 67)
        Me.grpView.Name = "grpView"
        Me.grpView.Size = New System.Drawing.Size(588, 199)
        Me.grpView.TabIndex = 2
        Me.grpView.TabStop = False
        Me.grpView.Text = "View"
        '
        'chkButtonImage
        '
        Me.chkButtonImage.Location = New System.Drawing.Point(18, 55)
        Me.chkButtonImage.Name = "chkButtonImage"
        Me.chkButtonImage.Size = New System.Drawing.Size(561, 18)
        Me.chkButtonImage.TabIndex = 6
        Me.chkButtonImage.Text = "Show image in buttons"
        Me.chkButtonImage.UseVisualStyleBackColor = True
        '
        'chkAutoResize
        '
        Me.chkAutoResize.Location = New System.Drawing.Point(18, 176)
        Me.chkAutoResize.Name = "chkAutoResize"
        Me.chkAutoResize.Size = New System.Drawing.Size(561, 20)
        Me.chkAutoResize.TabIndex = 6
        Me.chkAutoResize.Text = "Resize buttons together with a window"
        Me.chkAutoResize.UseVisualStyleBackColor = True
        '
        'chkGridShow
        '
        Me.chkGridShow.Location = New System.Drawing.Point(18, 18)
        Me.chkGridShow.Name = "chkGridShow"
        Me.chkGridShow.Size = New System.Drawing.Size(561, 21)
        Me.chkGridShow.TabIndex = 3
        Me.chkGridShow.Text = "Show grid from list"
        Me.chkGridShow.UseVisualStyleBackColor = True
        '
        'grpMenuStyle
        '
        Me.grpMenuStyle.Controls.Add(Me.cmbMenuStyle)
        Me.grpMenuStyle.Location = New System.Drawing.Point(6, 74)
        Me.grpMenuStyle.Name = "grpMenuStyle"
        Me.grpMenuStyle.Size = New System.Drawing.Size(573, 41)
        Me.grpMenuStyle.TabIndex = 0
        Me.grpMenuStyle.TabStop = False
        Me.grpMenuStyle.Text = "Menu style:"
        '
        'cmbMenuStyle
        '
        Me.cmbMenuStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMenuStyle.FormattingEnabled = True
        Me.cmbMenuStyle.Location = New System.Drawing.Point(134, 14)
        Me.cmbMenuStyle.Name = "cmbMenuStyle"
        Me.cmbMenuStyle.Size = New System.Drawing.Size(327, 21)
        Me.cmbMenuStyle.Sorted = True
        Me.cmbMenuStyle.TabIndex = 7
        '
        'grpButtonSize
        '
        Me.grpButtonSize.Controls.Add(Me.nupButton)
        Me.grpButtonSize.Location = New System.Drawing.Point(392, 121)
        Me.grpButtonSize.Name = "grpButtonSize"
        Me.grpButtonSize.Size = New System.Drawing.Size(187, 49)
        Me.grpButtonSize.TabIndex = 6
        Me.grpButtonSize.TabStop = False
        Me.grpButtonSize.Text = "Size Buttons (Height)"
        '
        'nupButton
        '
        Me.nupButton.Location = New System.Drawing.Point(67, 20)
        Me.nupButton.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupButton.Name = "nupButton"
        Me.nupButton.Size = New System.Drawing.Size(42, 21)
        Me.nupButton.TabIndex = 16
        Me.nupButton.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpImageSize
        '
        Me.grpImageSize.Controls.Add(Me.nupButtonImageWidth)
        Me.grpImageSize.Controls.Add(Me.Label1)
        Me.grpImageSize.Controls.Add(Me.nupButtonImageHeight)
        Me.grpImageSize.Location = New System.Drawing.Point(199, 121)
        Me.grpImageSize.Name = "grpImageSize"
        Me.grpImageSize.Size = New System.Drawing.Size(187, 49)
        Me.grpImageSize.TabIndex = 14
        Me.grpImageSize.TabStop = False
        Me.grpImageSize.Text = "Size image in button:"
        '
        'nupButtonImageWidth
        '
        Me.nupButtonImageWidth.Location = New System.Drawing.Point(41, 20)
        Me.nupButtonImageWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupButtonImageWidth.Name = "nupButtonImageWidth"
        Me.nupButtonImageWidth.Size = New System.Drawing.Size(42, 21)
        Me.nupButtonImageWidth.TabIndex = 13
        Me.nupButtonImageWidth.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(89, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "x"
        '
        'nupButtonImageHeight
        '
        Me.nupButtonImageHeight.Location = New System.Drawing.Point(108, 20)
        Me.nupButtonImageHeight.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupButtonImageHeight.Name = "nupButtonImageHeight"
        Me.nupButtonImageHeight.Size = New System.Drawing.Size(38, 21)
        Me.nupButtonImageHeight.TabIndex = 14
        Me.nupButtonImageHeight.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpSize
        '
        Me.grpSize.Controls.Add(Me.nupMenuIconWidth)
        Me.grpSize.Controls.Add(Me.lblX)
        Me.grpSize.Controls.Add(Me.nupMenuIconHeight)
        Me.grpSize.Location = New System.Drawing.Point(6, 121)
        Me.grpSize.Name = "grpSize"
        Me.grpSize.Size = New System.Drawing.Size(187, 49)
        Me.grpSize.TabIndex = 13
        Me.grpSize.TabStop = False
        Me.grpSize.Text = "Size image in menu:"
        '
        'nupMenuIconWidth
        '
        Me.nupMenuIconWidth.Location = New System.Drawing.Point(34, 20)
        Me.nupMenuIconWidth.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupMenuIconWidth.Name = "nupMenuIconWidth"
        Me.nupMenuIconWidth.Size = New System.Drawing.Size(42, 21)
        Me.nupMenuIconWidth.TabIndex = 10
        Me.nupMenuIconWidth.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(82, 22)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(13, 13)
        Me.lblX.TabIndex = 9
        Me.lblX.Text = "x"
        '
        'nupMenuIconHeight
        '
        Me.nupMenuIconHeight.Location = New System.Drawing.Point(101, 20)
        Me.nupMenuIconHeight.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupMenuIconHeight.Name = "nupMenuIconHeight"
        Me.nupMenuIconHeight.Size = New System.Drawing.Size(38, 21)
        Me.nupMenuIconHeight.TabIndex = 11
        Me.nupMenuIconHeight.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkMenuImage
        '
        Me.chkMenuImage.Location = New System.Drawing.Point(18, 34)
        Me.chkMenuImage.Name = "chkMenuImage"
        Me.chkMenuImage.Size = New System.Drawing.Size(561, 24)
        Me.chkMenuImage.TabIndex = 12
        Me.chkMenuImage.Text = "Show image in menu"
        Me.chkMenuImage.UseVisualStyleBackColor = True
        '
        'grpOther
        '
        Me.grpOther.Controls.Add(Me.chkIconCPL)
        Me.grpOther.Controls.Add(Me.chkAdminCheck)
        Me.grpOther.Controls.Add(Me.chkMemory)
        Me.grpOther.Location = New System.Drawing.Point(12, 272)
        Me.grpOther.Name = "grpOther"
        Me.grpOther.Size = New System.Drawing.Size(588, 77)
        Me.grpOther.TabIndex = 4
        Me.grpOther.TabStop = False
        Me.grpOther.Text = "Other"
        '
        'chkIconCPL
        '
        Me.chkIconCPL.Location = New System.Drawing.Point(18, 53)
        Me.chkIconCPL.Name = "chkIconCPL"
        Me.chkIconCPL.Size = New System.Drawing.Size(525, 19)
        Me.chkIconCPL.TabIndex = 6
        Me.chkIconCPL.Text = "Add Icon from Control panel"
        Me.chkIconCPL.UseVisualStyleBackColor = True
        '
        'chkAdminCheck
        '
        Me.chkAdminCheck.Location = New System.Drawing.Point(18, 35)
        Me.chkAdminCheck.Name = "chkAdminCheck"
        Me.chkAdminCheck.Size = New System.Drawing.Size(525, 21)
        Me.chkAdminCheck.TabIndex = 5
        Me.chkAdminCheck.Text = "Check current user  from rights the administrator"
        Me.chkAdminCheck.UseVisualStyleBackColor = True
        '
        'chkMemory
        '
        Me.chkMemory.Location = New System.Drawing.Point(18, 20)
        Me.chkMemory.Name = "chkMemory"
        Me.chkMemory.Size = New System.Drawing.Size(561, 18)
        Me.chkMemory.TabIndex = 5
        Me.chkMemory.Text = "Save current page and size of window on exit"
        Me.chkMemory.UseVisualStyleBackColor = True
        '
        'grpLanguage
        '
        Me.grpLanguage.Controls.Add(Me.cmbLanguage)
        Me.grpLanguage.Location = New System.Drawing.Point(12, 12)
        Me.grpLanguage.Name = "grpLanguage"
        Me.grpLanguage.Size = New System.Drawing.Size(588, 49)
        Me.grpLanguage.TabIndex = 5
        Me.grpLanguage.TabStop = False
        Me.grpLanguage.Text = "Language"
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(140, 20)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(327, 21)
        Me.cmbLanguage.TabIndex = 0
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(611, 394)
        Me.Controls.Add(Me.grpLanguage)
        Me.Controls.Add(Me.grpOther)
        Me.Controls.Add(Me.grpView)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.grpView.ResumeLayout(False)
        Me.grpMenuStyle.ResumeLayout(False)
        Me.grpButtonSize.ResumeLayout(False)
        CType(Me.nupButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImageSize.ResumeLayout(False)
        Me.grpImageSize.PerformLayout()
        CType(Me.nupButtonImageWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupButtonImageHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSize.ResumeLayout(False)
        Me.grpSize.PerformLayout()
        CType(Me.nupMenuIconWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupMenuIconHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOther.ResumeLayout(False)
        Me.grpLanguage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpView As System.Windows.Forms.GroupBox
    Friend WithEvents chkGridShow As System.Windows.Forms.CheckBox
    Friend WithEvents grpOther As System.Windows.Forms.GroupBox
    Friend WithEvents chkMemory As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdminCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkIconCPL As System.Windows.Forms.CheckBox
    Friend WithEvents grpLanguage As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents nupMenuIconWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupMenuIconHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbMenuStyle As System.Windows.Forms.ComboBox
    Friend WithEvents chkMenuImage As System.Windows.Forms.CheckBox
    Friend WithEvents grpSize As System.Windows.Forms.GroupBox
    Friend WithEvents grpImageSize As System.Windows.Forms.GroupBox
    Friend WithEvents nupButtonImageWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nupButtonImageHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpButtonSize As System.Windows.Forms.GroupBox
    Friend WithEvents grpMenuStyle As System.Windows.Forms.GroupBox
    Friend WithEvents nupButton As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoResize As System.Windows.Forms.CheckBox
    Friend WithEvents chkButtonImage As System.Windows.Forms.CheckBox
End Class
