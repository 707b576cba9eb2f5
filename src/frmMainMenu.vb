' Loads a subtitle file into an iGrid on this form so it can be edited, with menus for file and
' content actions, paired hour/minute/second spinners for a from/to time range, and a second tab
' of direction and start-point check boxes with a time value and a Go button. LoadSubtitle drives
' a load. It hands one cSpl object to each helper: the file is read into a DataTable, then the
' grid is filled and coloured, then the caption and time controls are updated. Speech setup is
' rebuilt on every load. The real-time sync item opens a separate media player window beside this
' form.
Imports System.ComponentModel
Imports LibVLCSharp.Shared

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainMenu
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents menuStrip1 As MenuStrip
    Friend WithEvents fileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents openToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents saveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As ToolStripSeparator
    Friend WithEvents exitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents removeAdsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents addContentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tabControl1 As TabControl
    Friend WithEvents tabPage1 As TabPage
    Friend WithEvents openFileDialog1 As OpenFileDialog
    Friend WithEvents txtTranslation As TextBox
    Friend WithEvents btnAfter As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnBefore As Button
    ''' <summary>
    ''' The from time is split over three spinners for hours, minutes and seconds, and the to time
    ''' below mirrors that layout.
    ''' </summary>
    Friend WithEvents nudFromSeconds As NumericUpDown
    Friend WithEvents nudFromMinutes As NumericUpDown
    Friend WithEvents nudFromHours As NumericUpDown
    Friend WithEvents label1 As Label
    Friend WithEvents nudToSeconds As NumericUpDown
    Friend WithEvents nudToMinutes As NumericUpDown
    Friend WithEvents nudToHours As NumericUpDown
    Friend WithEvents label6 As Label
    Friend WithEvents label4 As Label
    Friend WithEvents label3 As Label
    Friend WithEvents label2 As Label
    Friend WithEvents toolStripSeparator2 As ToolStripSeparator
    Friend WithEvents deleteContentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents progressBar1 As ProgressBar
    Friend WithEvents actionLabel As Label
    Friend WithEvents findAdsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As ToolStripSeparator
    Friend WithEvents findToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents aboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents newToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents saveAsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents removeEmptySubsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents saveFileDialog1 As SaveFileDialog
    Friend WithEvents tabPage2 As TabPage
    Friend WithEvents groupBox1 As GroupBox
    Friend WithEvents txtTime2 As NumericUpDown
    Friend WithEvents groupBox2 As GroupBox
    Friend WithEvents ckCurrent2 As CheckBox
    Friend WithEvents ckFromCurrent2 As CheckBox
    Friend WithEvents ckFromTop2 As CheckBox
    Friend WithEvents captionLabel As Label
    Friend WithEvents backwardsCheckBox As CheckBox
    Friend WithEvents ckForward2 As CheckBox
    Friend WithEvents btnGo2 As Button
    Friend WithEvents statusStrip As StatusStrip
    Friend WithEvents statusLabel As ToolStripStatusLabel
    Friend WithEvents replaceTextMenuItem As ToolStripMenuItem
    Friend WithEvents realTimeSyncMenuItem As ToolStripMenuItem
    Friend WithEvents gridControl As TenTec.Windows.iGridLib.iGrid
    ''' <summary>
    ''' Five numbered cell and header style pairs, one for each grid column from 0 to 4, are
    ''' followed by a default pair.
    ''' </summary>
    Friend WithEvents gridCol0CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents gridCol0HeaderStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents gridCol1CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents gridCol1HeaderStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents gridCol2CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents gridCol2HeaderStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents gridCol3CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents gridCol3HeaderStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents gridCol4CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents gridCol4HeaderStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents gridDefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents gridDefaultHeaderStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents autoFilterManager As TenTec.Windows.iGridLib.Filtering.iGAutoFilterManager

    ''' <summary>
    ''' Every WithEvents field stays Nothing until InitializeComponent runs, so any code that
    ''' touches the controls must come after this call.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The outer Try swallows any exception, so a failed load shows no message and leaves the title
    ''' and time controls as they were, while steps that already ran are not undone.
    ''' </summary>
    Private Sub LoadSubtitle(path As String)
        Try
            ' This one cSpl instance is handed to ReadFile, to clsGridFiller.Fill and
            ' finally to ColorRows, so all three work on the same object.
            Dim cSpl = clsSubSpliter.ReadGenerateFile()
            Dim RecSub As DataTable = clsSubSpliter.ReadFile(cSpl, path)
            ' Speech is torn down before InitiateSpeech(Me), so each load restarts it against this
            ' form.
            clsSpeech.DestorySad()
            clsSpeech.InitiateSpeech(Me)
            ' Filling with SpeechMode.dontspeek keeps the load itself silent, and ColorRows then
            ' runs on the same cSpl only after Fill has put the rows in.
            clsGridFiller.Fill(cSpl, Me, RecSub, SpeechMode.dontspeek)
            clsSubSpliter.ColorRows(cSpl)
            Try
                ' ExposeData has its own empty Catch, so if it fails the load still goes on to set
                ' the caption and the times.
                clsGr.ExposeData(Me.gridControl)
            Catch ex As Exception
            End Try
            ' The caption is the resource prefix followed by the full path exactly as it was
            ' passed in.
            Me.Text = My.Resources.Messages.FILE + path
            ' SetTimes runs last, once the grid already holds the new file's data.
            clsFrmMain.SetTimes(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>Opens the media player beside this window; it reads this form's grid.</summary>
    Private Sub OnRealTimeSyncClick(sender As Object, e As EventArgs)
        ' Places the player's top-left corner at this form's right edge and top. For example, a
        ' form at Left 100, Width 800 and Top 50 puts the player at (900, 50).
        frmMediaPlayer.Location = New Point(Me.Right, Me.Top)
        ' This is the VB default form instance, so repeated clicks reuse that same window while it
        ' stays open.
        frmMediaPlayer.Show()
    End Sub
End Class
