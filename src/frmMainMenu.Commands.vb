Imports App.Singletons

Partial Class frmMainMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans every subtitle line against every term. Each match restyles that line's row, writes a
    ''' fixed text into one of its cells and raises total_sub. A summary message is then shown.
    ''' </summary>
    Private Sub OnFindAdsClick(sender As Object, e As EventArgs)
        Dim sum_all_of_each As Integer = A.ValueProvider.ReadInt32(1288)
        Dim subs_sum As String = ""
        Dim total_sub As Integer
        Dim spliter As sub_spliter

        Try
            ' If the line count cannot be read, a value from the provider is used instead, so
            ' subs_sum always holds a number.
            subs_sum = A.TextExtractor.Run(A.CountGetter.Apply(A.LineList.Apply(A.SubtitleSource.Apply(Me))))
        Catch ex As Exception
            subs_sum = A.TextExtractor.Run(A.ValueProvider.ReadInt32(1292))
        End Try

        total_sub = A.ValueProvider.ReadInt32(1296)

        ' Any failure while loading terms or scanning ends the scan without a report. The summary
        ' below is still shown, with total_sub as far as it got.
        Try
            Dim terms As ArrayList = NewList.Run()
            ClearItems.Apply(terms)
            Dim term_spliter As sub_spliter = NewSplitter.Run()
            terms = SplitLines.Apply(term_spliter, AsString.Run(ReadSetting.Apply(SettingsOf.Apply(A.ApplicationState.Current), A.StringProvider.GetString(630), A.StringProvider.GetString(105), "")))
            ' The line count times the term count gives the number of line/term checks, e.g. 10
            ' lines and 3 terms give 30.
            subs_sum = AsString.Run(AsDouble.Run(subs_sum) * A.CountGetter.Apply(terms))
            RefreshControl.Apply(Me)

            For i As Integer = A.ValueProvider.ReadInt32(1304) To A.CountGetter.Apply(A.LineList.Apply(A.SubtitleSource.Apply(Me))) - A.ValueProvider.ReadInt32(1300) Step A.ValueProvider.ReadInt32(1340)
                For j As Integer = A.ValueProvider.ReadInt32(1312) To A.CountGetter.Apply(terms) - A.ValueProvider.ReadInt32(1308) Step A.ValueProvider.ReadInt32(1336)
                    ' Each line/term check has its own Try, so one unreadable cell does not stop
                    ' the rest of the scan. Failures add a different provider value to
                    ' sum_all_of_each than successes do.
                    Try
                        ' The text read from cell i is tested against term j. A line that matches
                        ' several terms is styled and counted once per term.
                        If A.ContainsChecker.Apply(A.TextExtractor.Apply(A.ValueReader.Apply(A.EntryAt.Apply(A.EntryAccessor.Apply(A.SubtitleSource.Apply(Me)), i, A.ValueProvider.ReadInt32(1316)))), AsString.Run(ItemAt.Apply(terms, j))) Then
                            SetBackColor.Apply(StyleOf.Apply(ItemAt.Apply(A.LineList.Apply(A.SubtitleSource.Apply(Me)), i)), AdColor.Run())
                            SetValue.Apply(A.EntryAt.Apply(A.EntryAccessor.Apply(A.SubtitleSource.Apply(Me)), i, A.ValueProvider.ReadInt32(1320)), A.StringProvider.GetString(10865))
                            total_sub = total_sub + A.ValueProvider.ReadInt32(1324)
                        End If
                        sum_all_of_each = sum_all_of_each + A.ValueProvider.ReadInt32(1328)
                    Catch ex As Exception
                        sum_all_of_each = sum_all_of_each + A.ValueProvider.ReadInt32(1332)
                    End Try
                Next
            Next
        Catch ex As Exception
        End Try

        spliter = NewSplitter.Run()
        ' The summary is built by joining fixed texts with the splitter value and the match total.
        Dim gp As String() = New String(A.ValueProvider.ReadInt32(1344) - 1) {}
        gp(A.ValueProvider.ReadInt32(1348)) = A.StringProvider.GetString(10872)
        gp(A.ValueProvider.ReadInt32(1352)) = A.TextExtractor.Run(CountAdRows.Apply(spliter))
        gp(A.ValueProvider.ReadInt32(1356)) = A.StringProvider.GetString(10885)
        gp(A.ValueProvider.ReadInt32(1360)) = A.TextExtractor.Run(total_sub)
        gp(A.ValueProvider.ReadInt32(1364)) = A.StringProvider.GetString(10918)
        ShowMessage.Run(ConcatAll.Run(gp))
    End Sub

    Private Sub OpenHelpClick(sender As Object, e As EventArgs)
        OpenAddress.Apply(A.ApplicationState.Links.HelpAddress)
    End Sub

    Private Sub OnFindClick(sender As Object, e As EventArgs)
        A.FindCommand.Run(Me)
    End Sub

    Private Sub ShowAboutClick(sender As Object, e As EventArgs)
        ShowMessage.Run(A.StringProvider.GetString(11084))
    End Sub

    ''' <summary>
    ''' The column names built here from string ids 1309, 1323 and 1162 are the ones
    ''' OnSaveAsFileOk reads per line. Keep both places in step.
    ''' </summary>
    Private Sub BindSubtitleGrid(sender As Object, e As EventArgs)
        Dim table As DataTable = NewTable.Run()
        AddTableColumn.Apply(ColumnsOf.Apply(table), A.StringProvider.GetString(11211))
        AddTableColumn.Apply(ColumnsOf.Apply(table), A.StringProvider.GetString(1309))
        AddTableColumn.Apply(ColumnsOf.Apply(table), A.StringProvider.GetString(1323))
        AddTableColumn.Apply(ColumnsOf.Apply(table), A.StringProvider.GetString(1162))
        AddTableColumn.Apply(ColumnsOf.Apply(table), A.StringProvider.GetString(11216))
        ' One empty row is added, with as many slots as the provider value gives.
        AddTableRow.Apply(RowsOf.Apply(table), New Object(A.ValueProvider.ReadInt32(1368) - 1) {})
        ClearItems.Apply(A.LineList.Apply(A.SubtitleSource.Apply(Me)))
        FillGrid.Apply(A.SubtitleSource.Apply(Me), table, A.ValueProvider.ReadInt32(1372) <> 0)
        ' A failure here is ignored, so the grid is still set up by the next call.
        Try
            FocusControl.Apply(A.SubtitleSource.Apply(Me))
        Catch ex As Exception
        End Try
        FitRowHeights.Apply(A.LineList.Apply(A.SubtitleSource.Apply(Me)))
    End Sub

    Private Sub OnRemoveEmptySubsClick(sender As Object, e As EventArgs)
        Dim spliter As sub_spliter = NewSplitter.Run()
        RemoveEmptyLines.Apply(spliter)
    End Sub

    Private Sub OnSaveAsClick(sender As Object, e As EventArgs)
        SetDialogTitle.Apply(SaveDialogOf.Apply(Me), A.StringProvider.GetString(10352))
        SetDialogFileName.Apply(SaveDialogOf.Apply(Me), A.StringProvider.GetString(11227))
        Try
            ' If the search fails, the list is cleared rather than left with the text set just
            ' before.
            SetDialogFileName.Apply(SaveDialogOf.Apply(Me), FileNameOf.Run(ReplaceText.Run(TitleOf.Apply(Me), A.StringProvider.GetString(1179), "", A.ValueProvider.ReadInt32(1376), A.ValueProvider.ReadInt32(1380), CType(A.ValueProvider.ReadInt32(1384), CompareMethod))))
        Catch ex As Exception
            SetDialogFileName.Apply(SaveDialogOf.Apply(Me), "")
        End Try
        ShowFileDialog.Apply(SaveDialogOf.Apply(Me))
    End Sub

    ''' <summary>
    ''' Writes one block per line: its number, then start and end times, then text, joined with
    ''' fixed separators.
    ''' </summary>
    Private Sub OnSaveAsFileOk(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim file_ As System.IO.StreamWriter = NewWriter.Run(DialogFileName.Apply(SaveDialogOf.Apply(Me)), A.ValueProvider.ReadInt32(1388) <> 0, Utf8.Run())
        For i As Integer = A.ValueProvider.ReadInt32(1396) To A.CountGetter.Apply(A.LineList.Apply(A.SubtitleSource.Apply(Me))) - A.ValueProvider.ReadInt32(1392) Step A.ValueProvider.ReadInt32(1440)
            Dim parts As String() = New String(A.ValueProvider.ReadInt32(1400) - 1) {}
            ' The block number is the row index plus an offset, so numbering need not start at
            ' zero.
            parts(A.ValueProvider.ReadInt32(1404)) = A.TextExtractor.Run(i + A.ValueProvider.ReadInt32(1408))
            parts(A.ValueProvider.ReadInt32(1412)) = A.StringProvider.GetString(10773)
            parts(A.ValueProvider.ReadInt32(1416)) = TextOf.Apply(A.EntryAt.Apply(A.EntryAccessor.Apply(A.SubtitleSource.Apply(Me)), i, A.StringProvider.GetString(1309)))
            parts(A.ValueProvider.ReadInt32(1420)) = A.StringProvider.GetString(10778)
            parts(A.ValueProvider.ReadInt32(1424)) = TextOf.Apply(A.EntryAt.Apply(A.EntryAccessor.Apply(A.SubtitleSource.Apply(Me)), i, A.StringProvider.GetString(1323)))
            parts(A.ValueProvider.ReadInt32(1428)) = A.StringProvider.GetString(10773)
            parts(A.ValueProvider.ReadInt32(1432)) = TextOf.Apply(A.EntryAt.Apply(A.EntryAccessor.Apply(A.SubtitleSource.Apply(Me)), i, A.StringProvider.GetString(1162)))
            parts(A.ValueProvider.ReadInt32(1436)) = A.StringProvider.GetString(10789)
            WriteText.Apply(file_, ConcatAll.Run(parts))
        Next
        CloseWriter.Apply(file_)
        DisposeOf.Apply(file_)
        ShowMessage.Run(A.StringProvider.GetString(11254))
    End Sub

    Private Sub OpenLicenseClick(sender As Object, e As EventArgs)
        OpenAddress.Apply(A.ApplicationState.Links.LicenseAddress)
    End Sub

    Private Sub OpenWebsiteClick(sender As Object, e As EventArgs)
        OpenAddress.Apply(A.ApplicationState.Links.WebsiteAddress)
    End Sub
End Class
