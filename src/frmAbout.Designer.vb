<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.LinkMail = New System.Windows.Forms.LinkLabel
        Me.LinkWebPage = New System.Windows.Forms.LinkLabel
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(20, 12)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(67, 47)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'grp
        '
        Me.grp.Controls.Add(Me.LinkMail)
        Me.grp.Controls.Add(Me.LinkWebPage)
        Me.grp.Controls.Add(Me.lblCopyright)
        Me.grp.Controls.Add(Me.lblVersion)
        Me.grp.Location = New System.Drawing.Point(12, 65)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(332, 103)
        Me.grp.TabIndex = 1
        Me.grp.TabStop = False
        '
        'LinkMail
        '
        Me.LinkMail.Location = New System.Drawing.Point(6, 78)
        Me.LinkMail.Name = "LinkMail"
        Me.LinkMail.Size = New System.Drawing.Size(320, 16)
        Me.LinkMail.TabIndex = 0
        Me.LinkMail.TabStop = True
        Me.LinkMail.Text = "support@startup-list.example"
        Me.LinkMail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkWebPage
        '
        Me.LinkWebPage.Location = New System.Drawing.Point(6, 64)
        Me.LinkWebPage.Name = "LinkWebPage"
        Me.LinkWebPage.Size = New System.Drawing.Size(320, 14)
        Me.LinkWebPage.TabIndex = 1
        Me.LinkWebPage.TabStop = True
        Me.LinkWebPage.Text = "http://www.startup-list.example/startup.htm"
        Me.LinkWebPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(6, 34)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(320, 18)
        Me.lblCopyright.TabIndex = 3
        Me.lblCopyright.Text = "© Иванов Иван Иванович, 2006"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(6, 17)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(320, 17)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "StartUp List v 1.1"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(93, -3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(245, 62)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "StartUp List"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Location = New System.Drawing.Point(268, 174)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 206)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.grp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents LinkWebPage As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkMail As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
