Imports System.Text

Public Class LoadingTests

    Friend Const Sample As String = "1" & vbCrLf & "00:01:02,500 --> 00:01:04,250" & vbCrLf & "Hello" & vbCrLf & "world" & vbCrLf & vbCrLf &
        "2" & vbCrLf & "00:01:05,000 --> 00:01:06,000" & vbCrLf & "Café" & vbCrLf & vbCrLf &
        "3" & vbCrLf & "00:01:07,000 --> 00:01:08,000" & vbCrLf & "Last"

    Friend Shared Function WriteSrt(text As String, encoding As Encoding) As String
        Dim path As String = IO.Path.GetTempFileName() & ".srt"
        File.WriteAllText(path, text, encoding)
        Return path
    End Function

    ''' <summary>Loads a file as the program does: openFileDialog1's FileOk calls LoadSubtitle.</summary>
    Friend Shared Function Load(path As String) As frmMainMenu
        Dim form As frmMainMenu = Subtitle_Editor.My.MyProject.Forms.frmMainMenu
        form.Show()
        form.openFileDialog1.FileName = path
        Raise(form.openFileDialog1, "OnFileOk", New ComponentModel.CancelEventArgs())
        Pump()
        Return form
    End Function

    <Fact>
    Public Sub LoadingFillsOneRowPerCueAndTheFields()
        Run(Sub()
                Dim path As String = WriteSrt(Sample, New UTF8Encoding(True))
                Dim form As frmMainMenu = Load(path)
                Dim grid As iGrid = form.gridControl
                Assert.Equal(3, grid.Rows.Count)
                Assert.Equal({"1", "00:01:02,500", "00:01:04,250", "False", "Hello world"},
                             Enumerable.Range(0, 5).Select(Function(c) grid.Cells(0, c).Text).ToArray())
                Assert.Equal("Café", grid.Cells(1, 4).Text)
                Assert.Equal("Last", grid.Cells(2, 4).Text)
                Assert.Equal("File: " & path, form.Text)
                Assert.Equal(0, grid.CurRow.Index)
                Assert.Equal({0D, 1D, 2.5D, 0D, 1D, 4.25D}, {form.nudFromHours.Value, form.nudFromMinutes.Value, form.nudFromSeconds.Value,
                                                          form.nudToHours.Value, form.nudToMinutes.Value, form.nudToSeconds.Value})
                Assert.Equal("Hello world", form.txtTranslation.Text)
                Assert.Equal({Color.Ivory, Color.Gainsboro, Color.Ivory}, grid.Rows.Cast(Of iGRow)().Select(Function(r) r.CellStyle.BackColor).ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadingReadsEncodingsReplacesRowsAndSkipsAMissingFile()
        Run(Sub()
                Load(WriteSrt(Sample, Encoding.UTF8))
                Dim cue As String = "1" & vbCrLf & "00:00:01,000 --> 00:00:02,000" & vbCrLf & "Crème brûlée, é" & vbCrLf
                Dim form As frmMainMenu = Load(WriteSrt(cue, New UTF8Encoding(False)))
                Assert.Equal(1, form.gridControl.Rows.Count)
                Assert.Equal("Crème brûlée, é", form.gridControl.Cells(0, 4).Text)
                Dim path As String = WriteSrt(cue, Encoding.GetEncoding(1252))
                Load(path)
                Assert.Equal("Crème brûlée, é", form.gridControl.Cells(0, 4).Text)

                Load(path & ".missing")
                Assert.Equal("File: " & path, form.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveEmptySubsRemovesBlankRowsAndShowsProgress()
        Run(Sub()
                Dim cues As String = String.Concat({"Keep", " " & vbTab & " ", "", vbTab, "Also"}.Select(
                    Function(t, i) $"{i + 1}{vbCrLf}00:00:0{i},000 --> 00:00:0{i},500{vbCrLf}{t}{vbCrLf}{vbCrLf}"))
                Dim form As frmMainMenu = Load(WriteSrt(cues, Encoding.UTF8))
                Assert.Equal(5, form.gridControl.Rows.Count)
                form.removeEmptySubsToolStripMenuItem.PerformClick()
                Assert.Equal({"Keep", "Also"}, form.gridControl.Rows.Cast(Of iGRow)().Select(Function(r) r.Cells(4).Text).ToArray())
                Assert.Equal(100, form.progressBar1.Value)
                Assert.Equal("Removing Empty Lines...", form.actionLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SplitterRules()
        Run(Sub()
                Dim spliter As New sub_spliter
                ' Split_Array splits on CRLF only and keeps a blank line as a tab.
                Assert.Equal({"a", vbTab, "b" & vbLf & "c"}, spliter.Split_Array("a" & vbCrLf & vbCrLf & "b" & vbLf & "c" & vbCrLf).ToArray())

                ' A number opens a cue only as the first row or as the last number plus one; the last
                ' cue keeps its text with no blank line after it.
                Dim table As DataTable = spliter.Splitter(WriteSrt("1" & vbCrLf & "00:00:01,000 --> 00:00:02,000" & vbCrLf & "One" & vbCrLf & vbCrLf &
                    "2" & vbCrLf & "00:00:03,000 --> 00:00:04,000" & vbCrLf & "12" & vbCrLf & "1" & vbCrLf & vbCrLf &
                    "3" & vbCrLf & "00:00:05,000 --> 00:00:06,000" & vbCrLf & "Last", Encoding.UTF8))
                Assert.Equal({"One", "12 1", "Last"}, table.Rows.Cast(Of DataRow)().Select(Function(r) r(4).ToString()).ToArray())
                Assert.Equal({"1", "2", "3"}, table.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
                ' A blank line before the first cue belongs to no cue.
                table = spliter.Splitter(WriteSrt(vbCrLf & "1" & vbCrLf & "00:00:01,000 --> 00:00:02,000" & vbCrLf & "One", Encoding.UTF8))
                Assert.Equal({"1", "00:00:01,000", "00:00:02,000", "False", "One"}, table.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())

                ' Fix_Lines renumbers from 1; Count_AdSubs counts only Yellow rows, which Color_Rows repaints.
                Dim grid As iGrid = Load(WriteSrt(Sample, Encoding.UTF8)).gridControl
                grid.Rows.RemoveAt(0)
                spliter.Fix_Lines()
                Assert.Equal({"1", "2"}, {grid.Cells(0, 0).Text, grid.Cells(1, 0).Text})
                grid.Rows(1).CellStyle.BackColor = Color.Yellow
                Assert.Equal(1, spliter.Count_AdSubs())
                spliter.Color_Rows()
                Assert.Equal({Color.Ivory, Color.Gainsboro}, {grid.Rows(0).CellStyle.BackColor, grid.Rows(1).CellStyle.BackColor})
                Assert.Equal(0, spliter.Count_AdSubs())
            End Sub)
    End Sub

End Class
