Imports System.Text
Imports LibVLCSharp.Shared

Public Class MediaPlayerTests

    ' Cues at 1-3 s and 4-6 s of tests/data/clip.mkv (8 s, with one subtitle track "eng").
    Private Const Cues As String = "1" & vbCrLf & "00:00:01,000 --> 00:00:03,000" & vbCrLf & "First" & vbCrLf & vbCrLf &
        "2" & vbCrLf & "00:00:04,000 --> 00:00:06,000" & vbCrLf & "Second"

    Private Shared ReadOnly Clip As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "clip.mkv")

    ''' <summary>Pumps messages until the condition holds, failing after ten seconds.</summary>
    Private Shared Sub WaitFor(condition As Func(Of Boolean), what As String)
        Dim until As Date = Now.AddSeconds(10)
        Do Until condition()
            If Now > until Then Throw New TimeoutException(what)
            Pump(20)
        Loop
    End Sub

    ''' <summary>Loads the cues and opens the player as the Real Time Sync menu does.</summary>
    Private Shared Function Open() As frmMediaPlayer
        Dim form As frmMainMenu = LoadingTests.Load(LoadingTests.WriteSrt(Cues, Encoding.UTF8))
        form.realTimeSyncMenuItem.PerformClick()
        Pump()
        Return Subtitle_Editor.My.MyProject.Forms.frmMediaPlayer
    End Function

    ''' <summary>Runs the steps with the player open, and closes it after them.</summary>
    Private Shared Sub WithPlayer(steps As Action(Of frmMediaPlayer))
        Run(Sub()
                Dim player As frmMediaPlayer = Open()
                Try
                    steps(player)
                Finally
                    player.Close()
                End Try
            End Sub)
    End Sub

    ''' <summary>Drops the clip on the player and waits until it plays.</summary>
    Private Shared Sub Drop(player As frmMediaPlayer)
        Raise(player, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {Clip}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        WaitFor(Function() player._mediaPlayer.IsPlaying, "playing")
    End Sub

    ''' <summary>The position "Current: HH:MM:SS,mmm" shows, in milliseconds.</summary>
    Private Shared Function Shown(player As frmMediaPlayer) As Long
        Return player.ParseTime(player.lblCurrentTime.Text.Substring("Current: ".Length))
    End Function

    <Fact>
    Public Sub RealTimeSyncOpensThePlayerBesideTheMainWindow()
        WithPlayer(Sub(player)
                       Dim form As frmMainMenu = Subtitle_Editor.My.MyProject.Forms.frmMainMenu
                       Assert.True(player.Visible)
                       Assert.Equal(New Point(form.Right, form.Top), player.Location)
                       Assert.NotNull(player._mediaPlayer)
                       Assert.Equal("Current: 00:00:00", player.lblCurrentTime.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ADroppedVideoPlaysPausesAndShowsItsTracksAndPosition()
        WithPlayer(Sub(player)
                       ' A drag that carries no file is refused.
                       Dim text As New DragEventArgs(New DataObject(DataFormats.Text, "not a file"), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                       Raise(player, "OnDragEnter", text)
                       Assert.Equal(DragDropEffects.None, text.Effect)

                       Drop(player)
                       WaitFor(Function() player.txtLang.Items.Count > 0 AndAlso Shown(player) > 2000, "tracks and position")
                       ' A second file dropped once the first one's tracks are read is set up in the same way.
                       Drop(player)
                       WaitFor(Function() player.txtLang.Items.Count > 0 AndAlso Shown(player) < 2000 AndAlso Shown(player) > 500, "tracks and position of the second file")
                       Assert.Contains(player.txtLang.Items.Cast(Of KeyValuePair(Of String, Integer))(), Function(t) t.Key.Contains("English"))
                       Assert.Equal(8000, player.trBar.Maximum)
                       Assert.InRange(player.trBar.Value, 1, 8000)
                       Assert.Matches("^Current: 00:00:0\d,\d{3}$", player.lblCurrentTime.Text)

                       player.btnPlayPause.PerformClick()
                       WaitFor(Function() player._mediaPlayer.State = VLCState.Paused, "paused")
                       Assert.Equal("Play", player.btnPlayPause.Text)
                       Dim paused As Long = Shown(player)
                       ' A progress report moves the thumb but does not seek the player.
                       Pump(200)
                       Dim at As Long = player._mediaPlayer.Time
                       Raise(player.BackgroundWorker1, "OnProgressChanged", New ComponentModel.ProgressChangedEventArgs(0, at \ 2))
                       Pump(300)
                       Assert.Equal({at \ 2, at}, {CLng(player.trBar.Value), player._mediaPlayer.Time})
                       player.btnPlayPause.PerformClick()
                       Assert.Equal("Pause", player.btnPlayPause.Text)
                       ' The position goes on following playback after Play.
                       WaitFor(Function() Shown(player) > paused + 300 AndAlso player.trBar.Value > paused + 300, "position after Play")
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheCueAtThePlayingTimeShowsAndSRebuildsTheCues()
        WithPlayer(Sub(player)
                       Dim grid As iGrid = Subtitle_Editor.My.MyProject.Forms.frmMainMenu.gridControl
                       grid.CurRow = grid.Rows(1)
                       Drop(player)
                       WaitFor(Function() player.lblSubtitle.Text <> "", "first cue")
                       Assert.Equal("First", player.lblSubtitle.Text)
                       Assert.Equal(0, grid.CurRow.Index)

                       WaitFor(Function() Shown(player) > 3000, "the gap between the cues")
                       Assert.Equal("", player.lblSubtitle.Text)
                       grid.Cells(1, 4).Value = "Changed"
                       player.btnRefreshSubs.PerformClick()
                       WaitFor(Function() player.lblSubtitle.Text <> "", "second cue")
                       Assert.Equal("Changed", player.lblSubtitle.Text)
                       Assert.Equal(1, grid.CurRow.Index)
                   End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickingARowMovesPlaybackToItsStart()
        WithPlayer(Sub(player)
                       Dim grid As iGrid = Subtitle_Editor.My.MyProject.Forms.frmMainMenu.gridControl
                       Drop(player)
                       grid.CurRow = grid.Rows(1)
                       Raise(grid.Controls(0), "OnCellDoubleClick", New DataGridViewCellEventArgs(4, 1))
                       WaitFor(Function() player.lblSubtitle.Text <> "", "a cue")
                       Assert.Equal("Second", player.lblSubtitle.Text)
                       Assert.InRange(Shown(player), 4000, 6000)
                   End Sub)
    End Sub

End Class
