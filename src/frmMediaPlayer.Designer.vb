<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMediaPlayer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMediaPlayer))
        Me.VideoView1 = New LibVLCSharp.WinForms.VideoView()
        Me.lblSubtitle = New System.Windows.Forms.Label()
        Me.btnPlayPause = New System.Windows.Forms.Button()
        Me.btnRefreshSubs = New System.Windows.Forms.Button()
        Me.txtLang = New System.Windows.Forms.ComboBox()
        Me.trBar = New System.Windows.Forms.TrackBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.VideoView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VideoView1
        '
        Me.VideoView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.VideoView1.BackColor = System.Drawing.Color.Black
        Me.VideoView1.Location = New System.Drawing.Point(0, 0)
        Me.VideoView1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.VideoView1.MediaPlayer = Nothing
        Me.VideoView1.Name = "VideoView1"
        Me.VideoView1.Size = New System.Drawing.Size(571, 406)
        Me.VideoView1.TabIndex = 0
        Me.VideoView1.Text = "VideoView1"
        '
        'lblSubtitle
        '
        Me.lblSubtitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubtitle.Location = New System.Drawing.Point(10, 287)
        Me.lblSubtitle.Name = "lblSubtitle"
        Me.lblSubtitle.Size = New System.Drawing.Size(551, 60)
        Me.lblSubtitle.TabIndex = 3
        Me.lblSubtitle.Text = "Subtitle"
        Me.lblSubtitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlayPause
        '
        Me.btnPlayPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPlayPause.Location = New System.Drawing.Point(2, 389)
        Me.btnPlayPause.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPlayPause.Name = "btnPlayPause"
        Me.btnPlayPause.Size = New System.Drawing.Size(35, 46)
        Me.btnPlayPause.TabIndex = 5
        Me.btnPlayPause.Text = "Play"
        Me.btnPlayPause.UseVisualStyleBackColor = True
        '
        'btnRefreshSubs
        '
        Me.btnRefreshSubs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshSubs.Location = New System.Drawing.Point(523, 361)
        Me.btnRefreshSubs.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnRefreshSubs.Name = "btnRefreshSubs"
        Me.btnRefreshSubs.Size = New System.Drawing.Size(36, 74)
        Me.btnRefreshSubs.TabIndex = 8
        Me.btnRefreshSubs.Text = "S"
        Me.btnRefreshSubs.UseVisualStyleBackColor = True
        '
        'txtLang
        '
        Me.txtLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtLang.DropDownWidth = 150
        Me.txtLang.FormattingEnabled = True
        Me.txtLang.IntegralHeight = False
        Me.txtLang.Location = New System.Drawing.Point(453, 361)
        Me.txtLang.Name = "txtLang"
        Me.txtLang.Size = New System.Drawing.Size(66, 24)
        Me.txtLang.TabIndex = 10
        '
        'trBar
        '
        Me.trBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trBar.AutoSize = False
        Me.trBar.Location = New System.Drawing.Point(47, 403)
        Me.trBar.Maximum = 100
        Me.trBar.Name = "trBar"
        Me.trBar.Size = New System.Drawing.Size(511, 46)
        Me.trBar.TabIndex = 11
        Me.trBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentTime.AutoSize = True
        Me.lblCurrentTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.Location = New System.Drawing.Point(45, 374)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(142, 29)
        Me.lblCurrentTime.TabIndex = 15
        Me.lblCurrentTime.Text = "Label2"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(211, 374)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 29)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Total   : 00:00:00"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'frmMediaPlayer
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 446)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCurrentTime)
        Me.Controls.Add(Me.trBar)
        Me.Controls.Add(Me.txtLang)
        Me.Controls.Add(Me.btnRefreshSubs)
        Me.Controls.Add(Me.btnPlayPause)
        Me.Controls.Add(Me.lblSubtitle)
        Me.Controls.Add(Me.VideoView1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmMediaPlayer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Mini Media Player"
        CType(Me.VideoView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents VideoView1 As LibVLCSharp.WinForms.VideoView
    Friend WithEvents lblSubtitle As System.Windows.Forms.Label
    Friend WithEvents btnPlayPause As System.Windows.Forms.Button
    Friend WithEvents btnRefreshSubs As System.Windows.Forms.Button
    Friend WithEvents txtLang As System.Windows.Forms.ComboBox
    Friend WithEvents trBar As System.Windows.Forms.TrackBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
