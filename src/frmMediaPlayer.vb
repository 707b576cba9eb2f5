' Plays a video file dropped onto the form through LibVLC and shows subtitles whose timing and
' text come from the main menu's grid, not from the media. A timer starts once playback begins; it
' starts a background worker and fills the subtitle-track list once LibVLC reports the tracks. The
' worker polls the play time every 100 ms and reports it to the UI thread. The progress handler
' then updates the time label, the subtitle label, the selected grid row and the seek bar. The
' flags _isScrubbing and isShowingProgress keep those progress updates from fighting the user's
' seeks on the bar.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports TenTec.Windows.iGridLib

Imports LibVLCSharp.Shared
Imports LibVLCSharp.Shared.Structures
Public Class frmMediaPlayer
    ''' <summary>
    ''' True while the left mouse is held on the seek bar, so that progress reports leave the thumb
    ''' where the user put it.
    ''' </summary>
    Friend _isScrubbing As Boolean = False
    Dim _libVLC As LibVLC
    Friend _mediaPlayer As MediaPlayer
    ''' <summary>
    ''' Set only around programmatic thumb moves, so that TrBar_ValueChanged can tell them from user
    ''' seeks.
    ''' </summary>
    Dim isShowingProgress As Boolean = False
    Dim subtitleCues As New List(Of SubtitleCue)

    ''' <summary>
    ''' Rebuilds the cue list from the grid, using columns 1, 2 and 4 for start, end and text. It
    ''' keeps each row's index so that playback can select that row later.
    ''' </summary>
    Private Sub PopulateSubList()
        subtitleCues.Clear()
        For Each row As iGRow In frmMainMenu.gridControl.Rows
            Dim startText As String = row.Cells(1).Text
            Dim endText As String = row.Cells(2).Text
            Dim subText As String = row.Cells(4).Text
            subtitleCues.Add(New SubtitleCue With {.StartTime = ParseTime(startText), .EndTime = ParseTime(endText), .Text = subText, .Row = row.Index})
        Next
    End Sub

    ''' <summary>
    ''' Parses "HH:MM:SS,mmm" into milliseconds. For example, "01:02:03,456" gives
    ''' (3600+120+3)*1000+456 = 3723456. A text without exactly three colon parts, or whose seconds
    ''' part has no single comma, gives 0. Non-numeric parts make CInt throw.
    ''' </summary>
    Friend Function ParseTime(ByVal timeText As String) As Long
        Dim parts() As String = timeText.Split(New Char() {":"c})
        If parts.Length <> 3 Then Return 0
        Dim secondParts() As String = parts(2).Split(New Char() {","c})
        If secondParts.Length <> 2 Then Return 0
        Dim hours As Integer = CInt(parts(0))
        Dim minutes As Integer = CInt(parts(1))
        Dim seconds As Integer = CInt(secondParts(0))
        Dim milliseconds As Integer = CInt(secondParts(1))
        Return (hours * 3600 + minutes * 60 + seconds) * 1000 + milliseconds
    End Function

    Private Sub frmMediaPlayer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblSubtitle.Text = ""
        ' LibVLC's native core must be loaded before the first LibVLC instance is created.
        Core.Initialize()
        _libVLC = New LibVLC(New String() {})
        _mediaPlayer = New MediaPlayer(_libVLC)
        VideoView1.MediaPlayer = _mediaPlayer
        txtLang.Items.Clear()
        lblCurrentTime.Text = "Current: 00:00:00"
        btnPlayPause.Text = "Play"
        ' Cues are loaded once here; btnRefreshSubs reloads them after the grid changes.
        PopulateSubList()
        For Each item As SubtitleCue In subtitleCues
            Debug.WriteLine(String.Format("{0} - {1}: {2}", item.StartTime, item.EndTime, item.Text))
        Next
    End Sub

    Private Sub frmMediaPlayer_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        txtLang.Items.Clear()
        ' Only the first dropped path that exists as a file is played; the loop exits after
        ' starting it.
        Dim s() As String = e.Data.GetData(DataFormats.FileDrop)

        For Each s2 As String In s
            If File.Exists(s2) = True Then
                Dim tmp As LibVLCSharp.Shared.Media
                tmp = New LibVLCSharp.Shared.Media(_libVLC, s2, FromType.FromPath)
                btnPlayPause.Text = "Pause"
                _mediaPlayer.Play(tmp)
                tmp.Dispose()
                ' The timer stops itself once a file's tracks are read; it reads this file's.
                Timer1.Start()
                Exit For
            End If
        Next
        Try
            Dim list As TrackDescription() = _mediaPlayer.SpuDescription
            For Each zz As TrackDescription In list
                txtLang.Items.Add(New KeyValuePair(Of String, Integer)(zz.Name, zz.Id))
            Next
            ' The dropdown widens to the widest track name measured in the combo's font. It never
            ' shrinks below its current width.
            Dim maxwidth As Integer = txtLang.DropDownWidth
            Dim g As Graphics = txtLang.CreateGraphics()

            For Each item As Object In txtLang.Items
                Dim itemText As String = item.ToString()
                Dim textSize As SizeF = g.MeasureString(itemText, txtLang.Font)
                Dim itemWidth As Integer = CInt(textSize.Width)

                ' See if this item's width is greater than the maximum width.
                If itemWidth > maxwidth Then maxwidth = itemWidth
            Next
            txtLang.DropDownWidth = maxwidth
            g.Dispose()
        Catch ex As Exception
            ExceptionHandler()
        End Try

    End Sub

    Private Sub frmMediaPlayer_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Setting a Copy effect is what allows the DragDrop event to fire; any other data is
        ' refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub frmMediaPlayer_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            _mediaPlayer.Stop()
            ' Cancelling the worker matters here because its loop polls _mediaPlayer until a stop
            ' or a cancel.
            StopBackgroundWorker()
        Catch ex As Exception
            ExceptionHandler()
        End Try
    End Sub

    Private Sub txtLang_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtLang.SelectedIndexChanged
        Dim selected As Object = txtLang.SelectedItem
        ' Items are KeyValuePair(Name, Id), so Value is the LibVLC subtitle track id.
        If selected IsNot Nothing Then _mediaPlayer.SetSpu(CInt(selected.Value))
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If _mediaPlayer Is Nothing OrElse _mediaPlayer.IsPlaying = False Then
            Exit Sub
        End If
        ' -1 turns off LibVLC's own subtitle track, leaving the label as the only subtitle
        ' display.
        _mediaPlayer.SetSpu(-1)
        Dim timer As Long = _mediaPlayer.Time
        ' Safe to call on every tick, because StartBackgroundWorker ignores the call while the
        ' worker runs.
        StartBackgroundWorker()
        ' The track list is filled only once. If SpuDescription throws, the timer keeps running
        ' and the next tick tries again. Once the list is filled, the tick stops the timer.
        If txtLang.Items.Count = 0 Then
            _mediaPlayer.SetSpu(-1)
            ' Length is in milliseconds, so each bar unit is one millisecond of media time.
            trBar.Maximum = CInt(_mediaPlayer.Length)
            Try
                Dim subList As TrackDescription() = _mediaPlayer.SpuDescription
                For Each zz As TrackDescription In subList
                    txtLang.Items.Add(New KeyValuePair(Of String, Integer)(zz.Name, zz.Id))
                Next

                Dim maxwidth As Integer = txtLang.DropDownWidth
                Dim g As Graphics = txtLang.CreateGraphics()

                For Each itm As Object In txtLang.Items
                    Dim itemText As String = itm.ToString()
                    Dim textSize As SizeF = g.MeasureString(itemText, txtLang.Font)
                    Dim itemWidth As Integer = CInt(textSize.Width)

                    ' See if this item's width is greater than the maximum width.
                    If itemWidth > maxwidth Then maxwidth = itemWidth
                Next
                txtLang.DropDownWidth = maxwidth
                g.Dispose()
                Timer1.Stop()
            Catch ex As Exception
                ExceptionHandler()
            End Try
        End If
    End Sub

    ''' <summary>Reports the exception just caught on the debug output.</summary>
    Private Sub ExceptionHandler()
        Debug.WriteLine(String.Format("{0}: {1}", Err.Number, Err.Description))
    End Sub

    ''' <summary>
    ''' For example, 3723456 ms gives "Current: 01:02:03,456".
    ''' </summary>
    Private Function MillisecondsToRealTimeDuration(ByVal ms As Long) As String
        Dim ts As TimeSpan = TimeSpan.FromMilliseconds(ms)
        Return String.Format("Current: {0:D2}:{1:D2}:{2:D2},{3:D3}", ts.Hours, ts.Minutes, ts.Seconds, ts.Milliseconds)
    End Function

    Private Sub TrBar_ValueChanged(sender As Object, e As EventArgs) Handles trBar.ValueChanged
        ' Skips seeks made by the progress handler, and any seek made before the media has a
        ' length.
        If isShowingProgress OrElse _mediaPlayer Is Nothing OrElse _mediaPlayer.Length = 0 Then
            Exit Sub
        Else
            Dim curpos As Long = trBar.Value
            _mediaPlayer.Time = curpos
        End If
    End Sub

    ''' <summary>
    ''' Resuming restarts the timer, and its next tick restarts the worker that a pause cancelled.
    ''' </summary>
    Private Sub btnPlayPause_Click(sender As Object, e As EventArgs) Handles btnPlayPause.Click
        Try
            If _mediaPlayer.IsPlaying Then
                btnPlayPause.Text = "Play"
                _mediaPlayer.Pause()
                StopBackgroundWorker()
            Else
                btnPlayPause.Text = "Pause"
                _mediaPlayer.Play()
                Timer1.Start()
            End If
        Catch ex As Exception
            ExceptionHandler()
        End Try
    End Sub

    Private Sub btnRefreshSubs_Click(sender As Object, e As EventArgs) Handles btnRefreshSubs.Click
        PopulateSubList()
        ' Restarting the timer also restarts the worker if playback is running.
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. ReportProgress hands each time to ProgressChanged on the UI
    ''' thread, so no control is touched here. The loop ends when playback stops or a cancel is
    ''' requested.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Do While _mediaPlayer IsNot Nothing AndAlso _mediaPlayer.IsPlaying AndAlso BackgroundWorker1.CancellationPending = False
            Dim timer As Long = _mediaPlayer.Time
            BackgroundWorker1.ReportProgress(0, timer)
            Thread.Sleep(100)
        Loop
    End Sub

    Private Sub StartBackgroundWorker()
        ' RunWorkerAsync throws if the worker is already running, hence the IsBusy check.
        If BackgroundWorker1.IsBusy = False Then BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim position As Long = CLng(e.UserState)
        lblCurrentTime.Text = MillisecondsToRealTimeDuration(position)
        ' FirstOrDefault returns a zeroed SubtitleCue when no cue covers the position, not
        ' Nothing, because the type is a Structure. The check below treats a zero end time as
        ' "no cue"; a cue may start at zero.
        Dim cue As SubtitleCue = subtitleCues.FirstOrDefault(Function(s) position >= s.StartTime AndAlso position <= s.EndTime)
        If cue.StartTime >= 0 AndAlso cue.EndTime > 0 Then
            lblSubtitle.Text = cue.Text
            ' Row is the grid index saved by PopulateSubList, so the grid follows the spoken line.
            frmMainMenu.gridControl.Rows(cue.Row).Selected = True
        Else
            lblSubtitle.Text = ""
        End If
        If _mediaPlayer IsNot Nothing AndAlso _mediaPlayer.Length > 0 Then
            trBar.Maximum = CInt(_mediaPlayer.Length)
            Dim newValue As Integer = CInt(position)
            ' A position outside 0..Maximum would make setting trBar.Value throw.
            If newValue >= 0 AndAlso newValue <= trBar.Maximum Then
                ' While the user holds the mouse on the bar, playback progress must not move the
                ' thumb. isShowingProgress keeps TrBar_ValueChanged from seeking to the reported time.
                isShowingProgress = True
                If _isScrubbing = False Then trBar.Value = newValue
                isShowingProgress = False
            End If
        End If
    End Sub

    Private Sub StopBackgroundWorker()
        ' CancelAsync only sets CancellationPending. The loop sees it within about 100 ms.
        If BackgroundWorker1.IsBusy Then BackgroundWorker1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Starting a scrub blocks progress updates to the thumb. It also seeks to where the thumb is
    ''' now.
    ''' </summary>
    Private Sub trBar_MouseDown(sender As Object, e As MouseEventArgs) Handles trBar.MouseDown
        _isScrubbing = True
        Dim lastpos As Long = trBar.Value
        _mediaPlayer.Time = lastpos
    End Sub

    Private Sub trBar_MouseUp(sender As Object, e As MouseEventArgs) Handles trBar.MouseUp
        _isScrubbing = False
        If e.Button = MouseButtons.Left Then
            Dim bar As TrackBar = CType(sender, TrackBar)
            ' Maps the click's X to a value. For example, width 200, X 50 and range 0..60000 give
            ' ratio 0.25 and value 15000. Setting bar.Value then seeks through TrBar_ValueChanged.
            Dim position As Integer = e.X
            Dim ratio As Double = position / bar.Width
            Dim newValue As Integer = CInt(bar.Minimum + (bar.Maximum - bar.Minimum) * ratio)
            ' Make sure the value is within the range.
            newValue = Math.Max(bar.Minimum, Math.Min(bar.Maximum, newValue))
            bar.Value = newValue
        End If
    End Sub

    ''' <summary>
    ''' Times are milliseconds from ParseTime. Being a Structure, an unmatched FirstOrDefault
    ''' returns all-zero fields.
    ''' </summary>
    Private Structure SubtitleCue
        Public StartTime As Long
        Public EndTime As Long
        Public Text As String
        Public Row As Integer
    End Structure

End Class
