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

End Class
