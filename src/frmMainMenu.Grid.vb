' Converts subtitle-style "hh:mm:ss,mmm" time strings to milliseconds and back, and connects grid
' events to the editing controls. Selecting or double-clicking a row splits its FromTime and
' ToTime cells on colons into hour, minute and second spinners and copies its Translation text. A
' double-click also seeks the shown media player to the row's start. NumPad7 removes the current
' row, Ctrl+C copies the current cell, and a dropped file goes to LoadSubtitle. Most handlers
' swallow errors in empty Catch blocks.
Imports TenTec.Windows.iGridLib

Partial Public Class frmMainMenu
    Inherits Form

    ''' <summary>
    ''' Any shape other than three colon parts with a two-part seconds field returns 0. Example:
    ''' "01:02:03,045" gives ((1*3600+2*60)+3)*1000+45 = 3723045, and non-numeric parts throw.
    ''' </summary>
    Friend Function ParseFourPartKey(TimeString As String) As Long
    
        Dim arrMain() As String = TimeString.Split(":"c)
        If arrMain.Length <> 3 Then Return 0

        Dim arrSecs() As String = arrMain(2).Split(","c)
        If arrSecs.Length <> 2 Then Return 0

        Dim Hr As Integer = arrMain(0)
        Dim Mn As Integer = arrMain(1)
        Dim Sc As Integer = arrSecs(0)
        Dim Mi As Integer = arrSecs(1)

        Return (((Hr * 3600) + Mn * 60) + Sc) * 1000 + Mi

    End Function

    ''' <summary>
    ''' Example: "12,5" gives 12*1000+5 = 12005, so the second part counts as whole milliseconds,
    ''' and "7" gives 7000.
    ''' </summary>
    Private Function ParseTwoPartKey(TimeString As String) As Long

        Dim arrParts() As String = TimeString.Split(","c)

        Dim Sc As Long = 0
        Dim Mi As Long = 0

        If Not arrParts.Length < 1 Then Sc = CLng(arrParts(0))
        If arrParts.Length = 2 Then Mi = CLng(arrParts(1))

        Return Sc * 1000 + Mi

    End Function

    ''' <summary>
    ''' Example: 3723045 becomes "01:02:03,045". Hours comes from TimeSpan.Hours and so stays within
    ''' 0 to 23.
    ''' </summary>
    Private Function FormatTimeCode(Value As Long) As String
    
        Dim tm As TimeSpan = TimeSpan.FromMilliseconds(Value)

        Return String.Format("{0:00}:{1:00}:{2:00},{3:000}", tm.Hours, tm.Minutes, tm.Seconds, tm.Milliseconds)

    End Function

    Private Sub OnGridCellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs)

        Try

            Dim NodeData() As String = Nothing

            ' The seconds field still holds its ",mmm" part, so how CDec reads it depends on the
            ' current culture.
            NodeData = Split(gridControl.CurRow.Cells("FromTime").Text, ":", -1, CompareMethod.Binary)
            nudFromHours.Value = CDec(NodeData(0))
            nudFromMinutes.Value = CDec(NodeData(1))
            nudFromSeconds.Value = CDec(NodeData(2))

            NodeData = Split(gridControl.CurRow.Cells("ToTime").Text, ":", -1, CompareMethod.Binary)
            nudToHours.Value = CDec(NodeData(0))
            nudToMinutes.Value = CDec(NodeData(1))
            nudToSeconds.Value = CDec(NodeData(2))

            txtTranslation.Text = gridControl.CurRow.Cells("Translation").Text

        Catch ex As Exception
        End Try

        ' The row's start time is parsed by the player's own ParseTime, not by this form's
        ' parsers.
        If frmMediaPlayer.Visible Then

            Try

                ' _isScrubbing is True only for the duration of the time assignment.
                frmMediaPlayer._isScrubbing = True
                frmMediaPlayer._mediaPlayer.Time = frmMediaPlayer.ParseTime(gridControl.CurRow.Cells("FromTime").Text)
                ' If parsing or seeking throws, the Catch skips this reset and the flag stays
                ' True.
                frmMediaPlayer._isScrubbing = False

            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub OnGridCurRowChanged(sender As Object, e As iGCurRowChangedEventArgs)

        Try

            Dim NodeData() As String = Nothing

            NodeData = Split(gridControl.CurRow.Cells("FromTime").Text, ":", -1, CompareMethod.Binary)
            nudFromHours.Value = CDec(NodeData(0))
            nudFromMinutes.Value = CDec(NodeData(1))
            nudFromSeconds.Value = CDec(NodeData(2))

            NodeData = Split(gridControl.CurRow.Cells("ToTime").Text, ":", -1, CompareMethod.Binary)
            nudToHours.Value = CDec(NodeData(0))
            nudToMinutes.Value = CDec(NodeData(1))
            nudToSeconds.Value = CDec(NodeData(2))

            txtTranslation.Text = gridControl.CurRow.Cells("Translation").Text

        Catch ex As Exception
        End Try

    End Sub

    Private Sub OnGridKeyDown(sender As Object, e As KeyEventArgs)

        Try

            ' After removal, Index points at the row that moved up. The loop deselects rows from
            ' there while they are visible and expanded. It also deselects the first row that
            ' fails the test, and ends by throwing past the last row.
            If e.KeyCode = Keys.NumPad7 Then

                Dim Index As Integer = gridControl.CurRow.Index

                Try
                    gridControl.Rows.RemoveAt(Index)
                Catch ex As Exception
                End Try

                Try

                    Do

                        gridControl.Rows(Index).Selected = False

                        If Not (gridControl.Rows(Index).Visible And gridControl.Rows(Index).Expanded) Then Exit Do

                        Index += 1

                    Loop

                Catch ex As Exception
                End Try
 
            End If

        Catch ex As Exception
        End Try
    
        ' Modifiers must equal Control exactly, so Ctrl+Shift+C does nothing.
        If (e.KeyCode = Keys.C) AndAlso (e.Modifiers = Keys.Control) Then

            Try

                Clipboard.SetText(gridControl.CurCell.Text)

            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub OnFormDragDrop(sender As Object, e As DragEventArgs)
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Only the first dropped file is loaded.
        LoadSubtitle(files(0))
    End Sub

End Class
