Partial Public Class frmMainMenu

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.fileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.newToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.openToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.saveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.saveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.removeAdsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.findAdsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deleteContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.addContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.removeEmptySubsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.findToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.replaceTextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.realTimeSyncMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.nudFromHours = New System.Windows.Forms.NumericUpDown()
        Me.nudFromMinutes = New System.Windows.Forms.NumericUpDown()
        Me.nudFromSeconds = New System.Windows.Forms.NumericUpDown()
        Me.nudToHours = New System.Windows.Forms.NumericUpDown()
        Me.nudToMinutes = New System.Windows.Forms.NumericUpDown()
        Me.nudToSeconds = New System.Windows.Forms.NumericUpDown()
        Me.txtTranslation = New System.Windows.Forms.TextBox()
        Me.btnBefore = New System.Windows.Forms.Button()
        Me.btnAfter = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTime2 = New System.Windows.Forms.NumericUpDown()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.ckCurrent2 = New System.Windows.Forms.CheckBox()
        Me.ckFromCurrent2 = New System.Windows.Forms.CheckBox()
        Me.ckFromTop2 = New System.Windows.Forms.CheckBox()
        Me.backwardsCheckBox = New System.Windows.Forms.CheckBox()
        Me.ckForward2 = New System.Windows.Forms.CheckBox()
        Me.captionLabel = New System.Windows.Forms.Label()
        Me.btnGo2 = New System.Windows.Forms.Button()
        Me.gridControl = New TenTec.Windows.iGridLib.iGrid()
        Me.progressBar1 = New System.Windows.Forms.ProgressBar()
        Me.actionLabel = New System.Windows.Forms.Label()
        Me.statusStrip = New System.Windows.Forms.StatusStrip()
        Me.statusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileToolStripMenuItem, Me.removeAdsToolStripMenuItem, Me.findToolStripMenuItem, Me.replaceTextMenuItem, Me.realTimeSyncMenuItem, Me.aboutToolStripMenuItem})
        Me.menuStrip1.Name = "menuStrip1"
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newToolStripMenuItem, Me.openToolStripMenuItem, Me.saveToolStripMenuItem, Me.saveAsToolStripMenuItem, Me.toolStripSeparator1, Me.exitToolStripMenuItem})
        Me.fileToolStripMenuItem.Text = "File"
        Me.newToolStripMenuItem.Text = "New"
        Me.openToolStripMenuItem.Text = "Open"
        Me.saveToolStripMenuItem.Text = "Save"
        Me.saveAsToolStripMenuItem.Text = "Save As"
        Me.exitToolStripMenuItem.Text = "Exit"
        Me.removeAdsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.findAdsToolStripMenuItem, Me.deleteContentToolStripMenuItem, Me.toolStripSeparator2, Me.addContentToolStripMenuItem, Me.toolStripSeparator3, Me.removeEmptySubsToolStripMenuItem})
        Me.removeAdsToolStripMenuItem.Text = "Remove Ads"
        Me.findAdsToolStripMenuItem.Text = "Find Ads"
        Me.deleteContentToolStripMenuItem.Text = "Delete Content"
        Me.addContentToolStripMenuItem.Text = "Add Content"
        Me.removeEmptySubsToolStripMenuItem.Text = "Remove Empty Subs"
        Me.findToolStripMenuItem.Text = "Find"
        Me.replaceTextMenuItem.Text = "Replace Text"
        Me.realTimeSyncMenuItem.Text = "Real Time Sync"
        Me.aboutToolStripMenuItem.Text = "About"
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.Size = New System.Drawing.Size(900, 120)
        '
        'tabPage1
        '
        Me.tabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.label1, Me.label2, Me.label3, Me.label4, Me.label6, Me.nudFromHours, Me.nudFromMinutes, Me.nudFromSeconds, Me.nudToHours, Me.nudToMinutes, Me.nudToSeconds, Me.txtTranslation, Me.btnBefore, Me.btnAfter, Me.btnSave})
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Text = "Edit"
        Me.label2.Location = New System.Drawing.Point(50, 4)
        Me.label2.Size = New System.Drawing.Size(60, 16)
        Me.label2.Text = "Hours"
        Me.label3.Location = New System.Drawing.Point(115, 4)
        Me.label3.Size = New System.Drawing.Size(60, 16)
        Me.label3.Text = "Minutes"
        Me.label4.Location = New System.Drawing.Point(180, 4)
        Me.label4.Size = New System.Drawing.Size(80, 16)
        Me.label4.Text = "Seconds"
        Me.label1.Location = New System.Drawing.Point(6, 26)
        Me.label1.Size = New System.Drawing.Size(40, 20)
        Me.label1.Text = "From"
        Me.label6.Location = New System.Drawing.Point(6, 56)
        Me.label6.Size = New System.Drawing.Size(40, 20)
        Me.label6.Text = "To"
        Me.nudFromHours.Location = New System.Drawing.Point(50, 24)
        Me.nudFromHours.Maximum = New Decimal(99)
        Me.nudFromHours.Size = New System.Drawing.Size(60, 22)
        Me.nudFromMinutes.Location = New System.Drawing.Point(115, 24)
        Me.nudFromMinutes.Maximum = New Decimal(59)
        Me.nudFromMinutes.Size = New System.Drawing.Size(60, 22)
        Me.nudFromSeconds.DecimalPlaces = 3
        Me.nudFromSeconds.Location = New System.Drawing.Point(180, 24)
        Me.nudFromSeconds.Maximum = 59.999D
        Me.nudFromSeconds.Size = New System.Drawing.Size(80, 22)
        Me.nudToHours.Location = New System.Drawing.Point(50, 54)
        Me.nudToHours.Maximum = New Decimal(99)
        Me.nudToHours.Size = New System.Drawing.Size(60, 22)
        Me.nudToMinutes.Location = New System.Drawing.Point(115, 54)
        Me.nudToMinutes.Maximum = New Decimal(59)
        Me.nudToMinutes.Size = New System.Drawing.Size(60, 22)
        Me.nudToSeconds.DecimalPlaces = 3
        Me.nudToSeconds.Location = New System.Drawing.Point(180, 54)
        Me.nudToSeconds.Maximum = 59.999D
        Me.nudToSeconds.Size = New System.Drawing.Size(80, 22)
        Me.txtTranslation.Location = New System.Drawing.Point(270, 6)
        Me.txtTranslation.Multiline = True
        Me.txtTranslation.Name = "txtTranslation"
        Me.txtTranslation.Size = New System.Drawing.Size(420, 70)
        Me.btnBefore.Location = New System.Drawing.Point(700, 6)
        Me.btnBefore.Size = New System.Drawing.Size(80, 26)
        Me.btnBefore.Text = "Before"
        Me.btnAfter.Location = New System.Drawing.Point(700, 44)
        Me.btnAfter.Size = New System.Drawing.Size(80, 26)
        Me.btnAfter.Text = "After"
        Me.btnSave.Location = New System.Drawing.Point(790, 6)
        Me.btnSave.Size = New System.Drawing.Size(80, 64)
        Me.btnSave.Text = "Save"
        '
        'tabPage2
        '
        Me.tabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.groupBox1, Me.groupBox2, Me.captionLabel, Me.btnGo2})
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Text = "Go To"
        Me.groupBox1.Controls.Add(Me.txtTime2)
        Me.groupBox1.Location = New System.Drawing.Point(6, 0)
        Me.groupBox1.Size = New System.Drawing.Size(140, 60)
        Me.groupBox1.Text = "Time"
        Me.txtTime2.DecimalPlaces = 3
        Me.txtTime2.Location = New System.Drawing.Point(10, 24)
        Me.txtTime2.Size = New System.Drawing.Size(110, 22)
        Me.groupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.ckCurrent2, Me.ckFromCurrent2, Me.ckFromTop2, Me.backwardsCheckBox, Me.ckForward2})
        Me.groupBox2.Location = New System.Drawing.Point(156, 0)
        Me.groupBox2.Size = New System.Drawing.Size(520, 60)
        Me.groupBox2.Text = "Options"
        Me.ckCurrent2.Location = New System.Drawing.Point(10, 24)
        Me.ckCurrent2.Size = New System.Drawing.Size(90, 22)
        Me.ckCurrent2.Text = "Current"
        Me.ckFromCurrent2.Location = New System.Drawing.Point(105, 24)
        Me.ckFromCurrent2.Size = New System.Drawing.Size(110, 22)
        Me.ckFromCurrent2.Text = "From Current"
        Me.ckFromTop2.Location = New System.Drawing.Point(220, 24)
        Me.ckFromTop2.Size = New System.Drawing.Size(90, 22)
        Me.ckFromTop2.Text = "From Top"
        Me.backwardsCheckBox.Location = New System.Drawing.Point(315, 24)
        Me.backwardsCheckBox.Size = New System.Drawing.Size(100, 22)
        Me.backwardsCheckBox.Text = "Backwards"
        Me.ckForward2.Location = New System.Drawing.Point(420, 24)
        Me.ckForward2.Size = New System.Drawing.Size(90, 22)
        Me.ckForward2.Text = "Forward"
        Me.captionLabel.Location = New System.Drawing.Point(6, 66)
        Me.captionLabel.Size = New System.Drawing.Size(670, 20)
        Me.btnGo2.Location = New System.Drawing.Point(690, 10)
        Me.btnGo2.Size = New System.Drawing.Size(80, 50)
        Me.btnGo2.Text = "Go"
        '
        'gridControl
        '
        Me.gridControl.AddColumn("Number", "No")
        Me.gridControl.AddColumn("FromTime", "Start")
        Me.gridControl.AddColumn("ToTime", "End")
        Me.gridControl.AddColumn("Ad", "Ad")
        Me.gridControl.AddColumn("Translation", "Text")
        Me.gridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridControl.Name = "gridControl"
        '
        'progressBar1, actionLabel, statusStrip
        '
        Me.progressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(900, 16)
        Me.actionLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.actionLabel.Name = "actionLabel"
        Me.actionLabel.Size = New System.Drawing.Size(900, 20)
        Me.statusStrip.Items.Add(Me.statusLabel)
        Me.statusStrip.Name = "statusStrip"
        '
        'openFileDialog1, saveFileDialog1
        '
        Me.openFileDialog1.Filter = "SubRip (*.srt)|*.srt|All files (*.*)|*.*"
        Me.saveFileDialog1.Filter = "SubRip (*.srt)|*.srt|All files (*.*)|*.*"
        '
        'frmMainMenu
        '
        Me.AllowDrop = True
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.gridControl)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.actionLabel)
        Me.Controls.Add(Me.progressBar1)
        Me.Controls.Add(Me.statusStrip)
        Me.Controls.Add(Me.menuStrip1)
        Me.MainMenuStrip = Me.menuStrip1
        Me.Name = "frmMainMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Subtitle Editor"
        AddHandler Me.gridControl.CellDoubleClick, AddressOf Me.OnGridCellDoubleClick
        AddHandler Me.gridControl.CurRowChanged, AddressOf Me.OnGridCurRowChanged
        AddHandler Me.gridControl.KeyDown, AddressOf Me.OnGridKeyDown
        AddHandler Me.DragDrop, AddressOf Me.OnFormDragDrop
        AddHandler Me.openFileDialog1.FileOk, AddressOf Me.OnOpenFileOk
        AddHandler Me.btnAfter.Click, AddressOf Me.OnAfterClick
        AddHandler Me.addContentToolStripMenuItem.Click, AddressOf Me.OnAddContentClick
        AddHandler Me.findToolStripMenuItem.Click, AddressOf Me.OnFindClick
        AddHandler Me.removeEmptySubsToolStripMenuItem.Click, AddressOf Me.OnRemoveEmptySubsClick
        AddHandler Me.exitToolStripMenuItem.Click, AddressOf Me.OnExitClick
        AddHandler Me.realTimeSyncMenuItem.Click, AddressOf Me.OnRealTimeSyncClick
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
