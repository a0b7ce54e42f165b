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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pmnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendTo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKLMRun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKLMRunOnce = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKLMRunOnceEx = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKLMRunServices = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKLMRunServicesOnce = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKCURun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToHKCURunOnce = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendtoStartupAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendToStartUpuser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.PanelDownRight = New System.Windows.Forms.Panel
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnRun = New System.Windows.Forms.Button
        Me.lstView = New System.Windows.Forms.ListView
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.Label = New System.Windows.Forms.Label
        Me.lblRegistry = New System.Windows.Forms.Label
        Me.ImageListLeftPanel = New System.Windows.Forms.ImageList(Me.components)
        Me.lblRegistryAll = New System.Windows.Forms.Label
        Me.lblRegistryAllRun = New System.Windows.Forms.LinkLabel
        Me.lblRegistryAllRunOnce = New System.Windows.Forms.LinkLabel
        Me.lblRegistryAllRunOnceEx = New System.Windows.Forms.LinkLabel
        Me.lblRegistryAllRunServices = New System.Windows.Forms.LinkLabel
        Me.lblRegistryAllRunServicesOnce = New System.Windows.Forms.LinkLabel
        Me.lblRegistryUser = New System.Windows.Forms.Label
        Me.lblRegistryUserRun = New System.Windows.Forms.LinkLabel
        Me.lblRegistryUserRunOnce = New System.Windows.Forms.LinkLabel
        Me.lblStartUp = New System.Windows.Forms.Label
        Me.lblStartUpAll = New System.Windows.Forms.LinkLabel
        Me.lblStartupUser = New System.Windows.Forms.LinkLabel
        Me.PanelAboutSettings = New System.Windows.Forms.Panel
        Me.lblAbout = New System.Windows.Forms.LinkLabel
        Me.lblSettings = New System.Windows.Forms.LinkLabel
        Me.pmnuContext.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelDownRight.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAboutSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'pmnuContext
        '
        Me.pmnuContext.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.pmnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.mnuRun, Me.mnuRefresh, Me.mnuRemove, Me.mnuRestore, Me.mnuSendTo, Me.mnuDelete})
        Me.pmnuContext.Name = "pmnuContext"
        Me.pmnuContext.Size = New System.Drawing.Size(190, 292)
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(189, 36)
        Me.mnuNew.Text = "New"
        '
        'mnuEdit
        '
        Me.mnuEdit.Image = CType(resources.GetObject("mnuEdit.Image"), System.Drawing.Image)
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(189, 36)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuRun
        '
        Me.mnuRun.Image = CType(resources.GetObject("mnuRun.Image"), System.Drawing.Image)
        Me.mnuRun.Name = "mnuRun"
        Me.mnuRun.Size = New System.Drawing.Size(189, 36)
        Me.mnuRun.Text = "Run Now"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Image = CType(resources.GetObject("mnuRefresh.Image"), System.Drawing.Image)
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.Size = New System.Drawing.Size(189, 36)
        Me.mnuRefresh.Text = "Refresh"
        '
        'mnuRemove
        '
        Me.mnuRemove.Image = CType(resources.GetObject("mnuRemove.Image"), System.Drawing.Image)
        Me.mnuRemove.Name = "mnuRemove"
        Me.mnuRemove.Size = New System.Drawing.Size(189, 36)
        Me.mnuRemove.Text = "Remove"
        '
        'mnuRestore
        '
        Me.mnuRestore.Image = CType(resources.GetObject("mnuRestore.Image"), System.Drawing.Image)
        Me.mnuRestore.Name = "mnuRestore"
        Me.mnuRestore.Size = New System.Drawing.Size(189, 36)
        Me.mnuRestore.Text = "Restore"
        '
        'mnuSendTo
        '
        Me.mnuSendTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSendToHKLMRun, Me.mnuSendToHKLMRunOnce, Me.mnuSendToHKLMRunOnceEx, Me.mnuSendToHKLMRunServices, Me.mnuSendToHKLMRunServicesOnce, Me.mnuSendToHKCURun, Me.mnuSendToHKCURunOnce, Me.mnuSendtoStartupAll, Me.mnuSendToStartUpuser})
        Me.mnuSendTo.Image = CType(resources.GetObject("mnuSendTo.Image"), System.Drawing.Image)
        Me.mnuSendTo.Name = "mnuSendTo"
        Me.mnuSendTo.Size = New System.Drawing.Size(189, 36)
        Me.mnuSendTo.Text = "Send To"
        '
        'mnuSendToHKLMRun
        '
        Me.mnuSendToHKLMRun.Image = CType(resources.GetObject("mnuSendToHKLMRun.Image"), System.Drawing.Image)
        Me.mnuSendToHKLMRun.Name = "mnuSendToHKLMRun"
        Me.mnuSendToHKLMRun.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKLMRun.Text = "HKLM\...\Run"
        '
        'mnuSendToHKLMRunOnce
        '
        Me.mnuSendToHKLMRunOnce.Image = CType(resources.GetObject("mnuSendToHKLMRunOnce.Image"), System.Drawing.Image)
        Me.mnuSendToHKLMRunOnce.Name = "mnuSendToHKLMRunOnce"
        Me.mnuSendToHKLMRunOnce.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKLMRunOnce.Text = "HKLM\...\RunOnce"
        '
        'mnuSendToHKLMRunOnceEx
        '
        Me.mnuSendToHKLMRunOnceEx.Image = CType(resources.GetObject("mnuSendToHKLMRunOnceEx.Image"), System.Drawing.Image)
        Me.mnuSendToHKLMRunOnceEx.Name = "mnuSendToHKLMRunOnceEx"
        Me.mnuSendToHKLMRunOnceEx.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKLMRunOnceEx.Text = "HKLM\...\RunOnceEx"
        '
        'mnuSendToHKLMRunServices
        '
        Me.mnuSendToHKLMRunServices.Image = CType(resources.GetObject("mnuSendToHKLMRunServices.Image"), System.Drawing.Image)
        Me.mnuSendToHKLMRunServices.Name = "mnuSendToHKLMRunServices"
        Me.mnuSendToHKLMRunServices.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKLMRunServices.Text = "HKLM\...\RunServices"
        '
        'mnuSendToHKLMRunServicesOnce
        '
        Me.mnuSendToHKLMRunServicesOnce.Image = CType(resources.GetObject("mnuSendToHKLMRunServicesOnce.Image"), System.Drawing.Image)
        Me.mnuSendToHKLMRunServicesOnce.Name = "mnuSendToHKLMRunServicesOnce"
        Me.mnuSendToHKLMRunServicesOnce.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKLMRunServicesOnce.Text = "HKLM\...\RunServicesOnce"
        '
        'mnuSendToHKCURun
        '
        Me.mnuSendToHKCURun.Image = CType(resources.GetObject("mnuSendToHKCURun.Image"), System.Drawing.Image)
        Me.mnuSendToHKCURun.Name = "mnuSendToHKCURun"
        Me.mnuSendToHKCURun.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKCURun.Text = "HKCU\...\Run"
        '
        'mnuSendToHKCURunOnce
        '
        Me.mnuSendToHKCURunOnce.Image = CType(resources.GetObject("mnuSendToHKCURunOnce.Image"), System.Drawing.Image)
        Me.mnuSendToHKCURunOnce.Name = "mnuSendToHKCURunOnce"
        Me.mnuSendToHKCURunOnce.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToHKCURunOnce.Text = "HKCU\...\RunOnce"
        '
        'mnuSendtoStartupAll
        '
        Me.mnuSendtoStartupAll.Image = CType(resources.GetObject("mnuSendtoStartupAll.Image"), System.Drawing.Image)
        Me.mnuSendtoStartupAll.Name = "mnuSendtoStartupAll"
        Me.mnuSendtoStartupAll.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendtoStartupAll.Text = "Startup Folder (All Users)"
        '
        'mnuSendToStartUpuser
        '
        Me.mnuSendToStartUpuser.Image = CType(resources.GetObject("mnuSendToStartUpuser.Image"), System.Drawing.Image)
        Me.mnuSendToStartUpuser.Name = "mnuSendToStartUpuser"
        Me.mnuSendToStartUpuser.Size = New System.Drawing.Size(251, 22)
        Me.mnuSendToStartUpuser.Text = "StartUp Folder (Current user)"
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = CType(resources.GetObject("mnuDelete.Image"), System.Drawing.Image)
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(189, 36)
        Me.mnuDelete.Text = "Delete from List"
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(28, 28)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.PanelDownRight)
        Me.PanelRight.Controls.Add(Me.lstView)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(157, 0)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(649, 418)
        Me.PanelRight.TabIndex = 7
        '
        'PanelDownRight
        '
        Me.PanelDownRight.Controls.Add(Me.btnRemove)
        Me.PanelDownRight.Controls.Add(Me.btnNew)
        Me.PanelDownRight.Controls.Add(Me.btnRefresh)
        Me.PanelDownRight.Controls.Add(Me.btnEdit)
        Me.PanelDownRight.Controls.Add(Me.btnRun)
        Me.PanelDownRight.Location = New System.Drawing.Point(47, 347)
        Me.PanelDownRight.Name = "PanelDownRight"
        Me.PanelDownRight.Size = New System.Drawing.Size(602, 68)
        Me.PanelDownRight.TabIndex = 8
        '
        'btnRemove
        '
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemove.ImageList = Me.ImageList
        Me.btnRemove.Location = New System.Drawing.Point(483, 6)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(114, 50)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "     Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.ImageList = Me.ImageList
        Me.btnNew.Location = New System.Drawing.Point(3, 6)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(114, 50)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.ImageList = Me.ImageList
        Me.btnRefresh.Location = New System.Drawing.Point(363, 6)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(114, 50)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "     Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.ImageList = Me.ImageList
        Me.btnEdit.Location = New System.Drawing.Point(123, 6)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(114, 50)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRun.ImageList = Me.ImageList
        Me.btnRun.Location = New System.Drawing.Point(243, 6)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(114, 50)
        Me.btnRun.TabIndex = 4
        Me.btnRun.Text = "       Run Now"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'lstView
        '
        Me.lstView.CheckBoxes = True
        Me.lstView.ContextMenuStrip = Me.pmnuContext
        Me.lstView.GridLines = True
        Me.lstView.Location = New System.Drawing.Point(47, 9)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(594, 338)
        Me.lstView.TabIndex = 9
        Me.lstView.UseCompatibleStateImageBehavior = False
        Me.lstView.View = System.Windows.Forms.View.Details
        '
        'Timer
        '
        Me.Timer.Enabled = True
        '
        'PictureBox
        '
        Me.PictureBox.Image = CType(resources.GetObject("PictureBox.Image"), System.Drawing.Image)
        Me.PictureBox.Location = New System.Drawing.Point(76, 12)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(51, 59)
        Me.PictureBox.TabIndex = 8
        Me.PictureBox.TabStop = False
        '
        'Label
        '
        Me.Label.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label.Location = New System.Drawing.Point(19, 65)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(162, 27)
        Me.Label.TabIndex = 9
        Me.Label.Text = "StartUp List"
        Me.Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegistry
        '
        Me.lblRegistry.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblRegistry.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRegistry.ImageIndex = 0
        Me.lblRegistry.ImageList = Me.ImageListLeftPanel
        Me.lblRegistry.Location = New System.Drawing.Point(6, 92)
        Me.lblRegistry.Name = "lblRegistry"
        Me.lblRegistry.Size = New System.Drawing.Size(181, 42)
        Me.lblRegistry.TabIndex = 10
        Me.lblRegistry.Text = "          System Registry"
        Me.lblRegistry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageListLeftPanel
        '
        Me.ImageListLeftPanel.ImageStream = CType(resources.GetObject("ImageListLeftPanel.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLeftPanel.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLeftPanel.Images.SetKeyName(0, "HKLM.ico")
        Me.ImageListLeftPanel.Images.SetKeyName(1, "starupuser.ico")
        '
        'lblRegistryAll
        '
        Me.lblRegistryAll.BackColor = System.Drawing.Color.Transparent
        Me.lblRegistryAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblRegistryAll.Location = New System.Drawing.Point(34, 134)
        Me.lblRegistryAll.Name = "lblRegistryAll"
        Me.lblRegistryAll.Size = New System.Drawing.Size(141, 13)
        Me.lblRegistryAll.TabIndex = 11
        Me.lblRegistryAll.Text = "All Users"
        '
        'lblRegistryAllRun
        '
        Me.lblRegistryAllRun.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblRegistryAllRun.Location = New System.Drawing.Point(58, 147)
        Me.lblRegistryAllRun.Name = "lblRegistryAllRun"
        Me.lblRegistryAllRun.Size = New System.Drawing.Size(123, 13)
        Me.lblRegistryAllRun.TabIndex = 12
        Me.lblRegistryAllRun.TabStop = True
        Me.lblRegistryAllRun.Text = "Run"
        '
        'lblRegistryAllRunOnce
        '
        Me.lblRegistryAllRunOnce.Location = New System.Drawing.Point(58, 160)
        Me.lblRegistryAllRunOnce.Name = "lblRegistryAllRunOnce"
        Me.lblRegistryAllRunOnce.Size = New System.Drawing.Size(123, 13)
        Me.lblRegistryAllRunOnce.TabIndex = 13
        Me.lblRegistryAllRunOnce.TabStop = True
        Me.lblRegistryAllRunOnce.Text = "Run Once"
        '
        'lblRegistryAllRunOnceEx
        '
        Me.lblRegistryAllRunOnceEx.AutoEllipsis = True
        Me.lblRegistryAllRunOnceEx.Location = New System.Drawing.Point(58, 173)
        Me.lblRegistryAllRunOnceEx.Name = "lblRegistryAllRunOnceEx"
        Me.lblRegistryAllRunOnceEx.Size = New System.Drawing.Size(123, 13)
        Me.lblRegistryAllRunOnceEx.TabIndex = 14
        Me.lblRegistryAllRunOnceEx.TabStop = True
        Me.lblRegistryAllRunOnceEx.Text = "Run Once Ex"
        '
        'lblRegistryAllRunServices
        '
        Me.lblRegistryAllRunServices.Location = New System.Drawing.Point(58, 186)
        Me.lblRegistryAllRunServices.Name = "lblRegistryAllRunServices"
        Me.lblRegistryAllRunServices.Size = New System.Drawing.Size(123, 14)
        Me.lblRegistryAllRunServices.TabIndex = 15
        Me.lblRegistryAllRunServices.TabStop = True
        Me.lblRegistryAllRunServices.Text = "Run Services"
        '
        'lblRegistryAllRunServicesOnce
        '
        Me.lblRegistryAllRunServicesOnce.Location = New System.Drawing.Point(58, 200)
        Me.lblRegistryAllRunServicesOnce.Name = "lblRegistryAllRunServicesOnce"
        Me.lblRegistryAllRunServicesOnce.Size = New System.Drawing.Size(123, 19)
        Me.lblRegistryAllRunServicesOnce.TabIndex = 16
        Me.lblRegistryAllRunServicesOnce.TabStop = True
        Me.lblRegistryAllRunServicesOnce.Text = "Run Services Once"
        '
        'lblRegistryUser
        '
        Me.lblRegistryUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblRegistryUser.Location = New System.Drawing.Point(34, 219)
        Me.lblRegistryUser.Name = "lblRegistryUser"
        Me.lblRegistryUser.Size = New System.Drawing.Size(152, 15)
        Me.lblRegistryUser.TabIndex = 17
        Me.lblRegistryUser.Text = "Current User"
        '
        'lblRegistryUserRun
        '
        Me.lblRegistryUserRun.Location = New System.Drawing.Point(58, 234)
        Me.lblRegistryUserRun.Name = "lblRegistryUserRun"
        Me.lblRegistryUserRun.Size = New System.Drawing.Size(128, 14)
        Me.lblRegistryUserRun.TabIndex = 18
        Me.lblRegistryUserRun.TabStop = True
        Me.lblRegistryUserRun.Text = "Run"
        '
        'lblRegistryUserRunOnce
        '
        Me.lblRegistryUserRunOnce.Location = New System.Drawing.Point(58, 248)
        Me.lblRegistryUserRunOnce.Name = "lblRegistryUserRunOnce"
        Me.lblRegistryUserRunOnce.Size = New System.Drawing.Size(128, 16)
        Me.lblRegistryUserRunOnce.TabIndex = 19
        Me.lblRegistryUserRunOnce.TabStop = True
        Me.lblRegistryUserRunOnce.Text = "Run Once"
        '
        'lblStartUp
        '
        Me.lblStartUp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblStartUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStartUp.ImageIndex = 1
        Me.lblStartUp.ImageList = Me.ImageListLeftPanel
        Me.lblStartUp.Location = New System.Drawing.Point(5, 264)
        Me.lblStartUp.Name = "lblStartUp"
        Me.lblStartUp.Size = New System.Drawing.Size(181, 53)
        Me.lblStartUp.TabIndex = 20
        Me.lblStartUp.Text = "        StartUp Folder"
        Me.lblStartUp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStartUpAll
        '
        Me.lblStartUpAll.Location = New System.Drawing.Point(58, 302)
        Me.lblStartUpAll.Name = "lblStartUpAll"
        Me.lblStartUpAll.Size = New System.Drawing.Size(123, 15)
        Me.lblStartUpAll.TabIndex = 21
        Me.lblStartUpAll.TabStop = True
        Me.lblStartUpAll.Text = "All Users"
        '
        'lblStartupUser
        '
        Me.lblStartupUser.Location = New System.Drawing.Point(58, 317)
        Me.lblStartupUser.Name = "lblStartupUser"
        Me.lblStartupUser.Size = New System.Drawing.Size(128, 15)
        Me.lblStartupUser.TabIndex = 22
        Me.lblStartupUser.TabStop = True
        Me.lblStartupUser.Text = "Current User"
        '
        'PanelAboutSettings
        '
        Me.PanelAboutSettings.Controls.Add(Me.lblAbout)
        Me.PanelAboutSettings.Controls.Add(Me.lblSettings)
        Me.PanelAboutSettings.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelAboutSettings.Location = New System.Drawing.Point(0, 371)
        Me.PanelAboutSettings.Name = "PanelAboutSettings"
        Me.PanelAboutSettings.Size = New System.Drawing.Size(157, 47)
        Me.PanelAboutSettings.TabIndex = 23
        '
        'lblAbout
        '
        Me.lblAbout.Location = New System.Drawing.Point(58, 4)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(129, 14)
        Me.lblAbout.TabIndex = 24
        Me.lblAbout.TabStop = True
        Me.lblAbout.Text = "About"
        '
        'lblSettings
        '
        Me.lblSettings.Location = New System.Drawing.Point(58, 18)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.Size = New System.Drawing.Size(129, 17)
        Me.lblSettings.TabIndex = 25
        Me.lblSettings.TabStop = True
        Me.lblSettings.Text = "Settings"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 418)
        Me.Controls.Add(Me.PanelAboutSettings)
        Me.Controls.Add(Me.lblRegistryAllRunServicesOnce)
        Me.Controls.Add(Me.Label)
        Me.Controls.Add(Me.lblRegistryAllRunOnceEx)
        Me.Controls.Add(Me.lblRegistry)
        Me.Controls.Add(Me.lblRegistryAllRun)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.lblStartupUser)
        Me.Controls.Add(Me.lblRegistryAllRunOnce)
        Me.Controls.Add(Me.lblRegistryAllRunServices)
        Me.Controls.Add(Me.lblRegistryAll)
        Me.Controls.Add(Me.lblStartUpAll)
        Me.Controls.Add(Me.lblRegistryUserRunOnce)
        Me.Controls.Add(Me.lblRegistryUser)
        Me.Controls.Add(Me.lblRegistryUserRun)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.lblStartUp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(814, 449)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "StartUp List"
        Me.pmnuContext.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.PanelDownRight.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAboutSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents pmnuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelDownRight As System.Windows.Forms.Panel
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents lblRegistry As System.Windows.Forms.Label
    Friend WithEvents lblRegistryAll As System.Windows.Forms.Label
    Friend WithEvents lblRegistryAllRun As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegistryAllRunOnce As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegistryAllRunOnceEx As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegistryAllRunServices As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegistryAllRunServicesOnce As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegistryUser As System.Windows.Forms.Label
    Friend WithEvents lblRegistryUserRun As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegistryUserRunOnce As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStartUp As System.Windows.Forms.Label
    Friend WithEvents lblStartUpAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStartupUser As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelAboutSettings As System.Windows.Forms.Panel
    Friend WithEvents lblSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAbout As System.Windows.Forms.LinkLabel
    Friend WithEvents lstView As System.Windows.Forms.ListView
    Friend WithEvents mnuSendToHKLMRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToHKLMRunOnce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToHKLMRunOnceEx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToHKLMRunServices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToHKLMRunServicesOnce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToHKCURun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToHKCURunOnce As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendtoStartupAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendToStartUpuser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageListLeftPanel As System.Windows.Forms.ImageList
End Class
