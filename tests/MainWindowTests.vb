Imports System.Text

Public Class MainWindowTests

    Private Shared Function LoadSample() As frmMainMenu
        Return LoadingTests.Load(LoadingTests.WriteSrt(LoadingTests.Sample, Encoding.UTF8))
    End Function

    <Fact>
    Public Sub SelectingARowFillsTheFields()
        Run(Sub()
                Dim form As frmMainMenu = LoadingTests.Load(LoadingTests.WriteSrt(LoadingTests.Sample & vbCrLf & vbCrLf &
                    "4" & vbCrLf & "01:02:03,450 --> 01:12:14,005" & vbCrLf & "Fourth", Encoding.UTF8))
                form.gridControl.CurRow = form.gridControl.Rows(3)
                Assert.Equal({1D, 2D, 3.45D, 1D, 12D, 14.005D}, {form.nudFromHours.Value, form.nudFromMinutes.Value, form.nudFromSeconds.Value,
                                                               form.nudToHours.Value, form.nudToMinutes.Value, form.nudToSeconds.Value})
                Assert.Equal("Fourth", form.txtTranslation.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub NumPad7DeletesTheCurrentRowAndCtrlCCopiesTheCell()
        Run(Sub()
                Dim grid As iGrid = LoadSample().gridControl
                grid.Rows(1).Cells(2).Selected = True
                ' The keystroke reaches the grid's inner view as the key's messages do: WM_KEYDOWN, then WM_CHAR.
                Dim view As Control = grid.Controls(0)
                Raise(view, "WndProc", Message.Create(view.Handle, &H100, New IntPtr(Keys.NumPad7), IntPtr.Zero))
                Raise(view, "WndProc", Message.Create(view.Handle, &H102, New IntPtr(AscW("7"c)), IntPtr.Zero))
                grid.CurRow = grid.Rows(0) ' leaving the row would commit an edit, had one started
                Assert.Equal({"00:01:02,500 00:01:04,250 Hello world", "00:01:07,000 00:01:08,000 Last"},
                             grid.Rows.Cast(Of iGRow)().Select(Function(r) r.Cells(1).Text & " " & r.Cells(2).Text & " " & r.Cells(4).Text).ToArray())

                grid.Rows(1).Cells(4).Selected = True
                Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
                Assert.Equal("Last", Clipboard.GetText())
            End Sub)
    End Sub

    <Fact>
    Public Sub AfterInsertsATimedBlankRowAfterTheCurrentOne()
        Run(Sub()
                Dim form As frmMainMenu = LoadSample()
                Dim grid As iGrid = form.gridControl
                form.btnAfter.PerformClick()
                Assert.Equal(4, grid.Rows.Count)
                Assert.Equal({"", "00:01:05,252", "00:01:05,253", "", ""}, Enumerable.Range(0, 5).Select(Function(c) grid.Cells(1, c).Text).ToArray())
                Assert.Equal("Café", grid.Cells(2, 4).Text)

                ' With no current row nothing is added and nothing is thrown.
                grid.CurRow = Nothing
                form.btnAfter.PerformClick()
                Assert.Equal(4, grid.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub FileExitClosesTheProgram()
        Run(Sub()
                Dim form As frmMainMenu = LoadSample()
                form.exitToolStripMenuItem.PerformClick()
                Pump()
                Assert.True(form.IsDisposed)
            End Sub)
    End Sub

End Class
