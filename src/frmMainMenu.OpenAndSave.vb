' Handles the main form's file events: it picks a drag effect for dropped data, seeds a stored
' setting on load, opens a file through the open dialog, clears text in rows with a particular
' back color, and writes every grid row to a text file. The open button only sets up and shows the
' dialog, and the chosen path reaches LoadSubtitle through the dialog's FileOk handler. OnFormLoad
' writes a default for the setting that OnDeleteContentClick later reads and splits.
' SaveSubtitleFile derives its file path from the form title with the same two text replacements
' each time, so every copy of that expression must change together.
Imports System.IO
Imports System.ComponentModel
Imports App.Singletons

Partial Public Class frmMainMenu
    Inherits Form

    ''' <summary>
    ''' The effect depends only on whether the drag carries the FileDrop format, with one
    ''' ValueProvider value for file lists and another for anything else.
    ''' </summary>
    Private Sub OnFormDragEnter(sender As Object, e As DragEventArgs)
        If HasData.Invoke(DragData.Invoke(e), DataFormats.FileDrop) Then
            SetDragEffect.Invoke(e, A.ValueProvider.ReadInt32(1036))
        Else
            SetDragEffect.Invoke(e, A.ValueProvider.ReadInt32(1040))
        End If
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs)

        ' An empty string is the fallback when nothing is stored under this section and key.
        Dim setting As String = AsString.Execute(ReadSetting.Invoke(SettingsOf.Invoke(A.ApplicationState.Current), A.StringProvider.GetString(630), A.StringProvider.GetString(105), ""))
        ' When the comparison against an empty string gives the configured result, a default
        ' string is written back under the same section and key, so the later read in
        ' OnDeleteContentClick finds it.
        If CompareText.Execute(setting, "", A.ValueProvider.ReadInt32(1044) <> 0) = A.ValueProvider.ReadInt32(1048) Then
            WriteSetting.Invoke(SettingsOf.Invoke(A.ApplicationState.Current), A.StringProvider.GetString(630), A.StringProvider.GetString(105), A.StringProvider.GetString(1330))
        End If

        ' Nonzero ValueProvider values count as true, so these reads set whether each menu starts
        ' enabled.
        SetEnabled.Invoke(ReplaceTextMenu.Invoke(Me), A.ValueProvider.ReadInt32(1052) <> 0)
        SetEnabled.Invoke(FileMenu.Invoke(Me), A.ValueProvider.ReadInt32(1056) <> 0)

    End Sub

    Private Sub OnOpenClick(sender As Object, e As EventArgs)
        SetDialogTitle.Invoke(OpenDialogOf.Invoke(Me), A.StringProvider.GetString(10352))
        SetDialogFilter.Invoke(OpenDialogOf.Invoke(Me), A.StringProvider.GetString(10391))
        ' Clearing the name keeps an earlier choice from being filled in when the dialog is shown
        ' again.
        SetDialogFileName.Invoke(OpenDialogOf.Invoke(Me), "")
        ShowFileDialog.Invoke(OpenDialogOf.Invoke(Me))
    End Sub

    Private Sub OnOpenFileOk(sender As Object, e As CancelEventArgs)
        ' Runs only when the user confirms the dialog, so LoadSubtitle gets the path that was just
        ' chosen.
        LoadSubtitle(DialogFileName.Invoke(OpenDialogOf.Invoke(Me)))
    End Sub

    Private Sub OnAddContentClick(sender As Object, e As EventArgs)
        ShowOwnedDialog.Invoke(A.ApplicationState.Settings.AdRulesEditor, Me)
    End Sub

    Private Sub OnDeleteContentClick(sender As Object, e As EventArgs)
        Dim counter As Integer = A.ValueProvider.ReadInt32(1060)
        ' One message-box answer leaves the grid untouched, and any other answer goes on to clear
        ' rows.
        If ShowMessageBox.Execute(A.StringProvider.GetString(10418), A.StringProvider.GetString(10604), A.ValueProvider.ReadInt32(1064), A.ValueProvider.ReadInt32(1068)) = A.ValueProvider.ReadInt32(1072) Then
        Else
            Dim countText As String = A.TextExtractor.Execute(A.CountGetter.Invoke(A.LineList.Invoke(A.SubtitleSource.Invoke(Me))))
            ' An exception outside the per-row Try ends the whole operation without a message and
            ' skips the splitter calls at the end.
            Try
                Dim list As ArrayList = NewList.Execute()
                ClearItems.Invoke(list)
                Dim splitter As sub_spliter = NewSplitter.Execute()
                ' The stored setting is split into the list whose item count sets how many times
                ' the inner loop runs for each row.
                list = SplitLines.Invoke(splitter, AsString.Execute(ReadSetting.Invoke(SettingsOf.Invoke(A.ApplicationState.Current), A.StringProvider.GetString(630), A.StringProvider.GetString(105), "")))

                ' countText becomes the row count times the item count, so 40 rows and 3 items
                ' give 120.
                countText = AsString.Execute(AsDouble.Execute(countText) * A.CountGetter.Invoke(list))
                RefreshControl.Invoke(Me)

                ' Loop starts, ends and steps all come from ValueProvider, so those values decide
                ' which rows and items are visited.
                Dim lastRow As Integer = A.CountGetter.Invoke(A.LineList.Invoke(A.SubtitleSource.Invoke(Me))) - A.ValueProvider.ReadInt32(1076)
                For row As Integer = A.ValueProvider.ReadInt32(1080) To lastRow Step A.ValueProvider.ReadInt32(1108)
                    Dim lastItem As Integer = A.CountGetter.Invoke(list) - A.ValueProvider.ReadInt32(1084)
                    For item As Integer = A.ValueProvider.ReadInt32(1088) To lastItem Step A.ValueProvider.ReadInt32(1104)
                        Try
                            ' Only a row whose style back color matches AdColor has the entry in
                            ' the chosen column set to an empty string; other rows keep their
                            ' text.
                            If SameColor.Execute(BackColorOf.Invoke(StyleOf.Invoke(ItemAt.Invoke(A.LineList.Invoke(A.SubtitleSource.Invoke(Me)), row))), AdColor.Execute()) Then
                                SetValue.Invoke(A.EntryAt.Invoke(A.EntryAccessor.Invoke(A.SubtitleSource.Invoke(Me)), row, A.ValueProvider.ReadInt32(1092)), "")
                            End If
                            ' counter grows on both paths, so a row that throws adds its own
                            ' increment and does not stop the loop.
                            counter += A.ValueProvider.ReadInt32(1096)
                        Catch innerEx As Exception
                            counter += A.ValueProvider.ReadInt32(1100)
                        End Try
                    Next
                Next

                ' These run after all the clearing, in this order, so RemoveEmptyLines sees every
                ' row that was emptied.
                RemoveEmptyLines.Invoke(splitter)
                FixLines.Invoke(splitter)
                ColorRows.Invoke(splitter)

            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub SaveSubtitleFile(sender As Object, e As EventArgs)
        Dim writer As StreamWriter

        ' The path is the form title with two replacements applied, and the same expression is
        ' built again for the delete, the error text, the writer and the confirmation.
        If FileExists.Execute(ReplaceText.Execute(ReplaceText.Execute(TitleOf.Invoke(Me), A.StringProvider.GetString(1179), "",
                A.ValueProvider.ReadInt32(1112), A.ValueProvider.ReadInt32(1116), A.ValueProvider.ReadInt32(1120)),
                A.StringProvider.GetString(10645), A.StringProvider.GetString(10654),
                A.ValueProvider.ReadInt32(1124), A.ValueProvider.ReadInt32(1128), A.ValueProvider.ReadInt32(1132))) Then
            ' An existing file is deleted before writing; if deletion fails, a message built
            ' around the path is shown and the method returns without writing anything.
            Try
                DeleteFile.Execute(ReplaceText.Execute(ReplaceText.Execute(TitleOf.Invoke(Me), A.StringProvider.GetString(1179), "",
                    A.ValueProvider.ReadInt32(1136), A.ValueProvider.ReadInt32(1140), A.ValueProvider.ReadInt32(1144)),
                    A.StringProvider.GetString(10645), A.StringProvider.GetString(10654),
                    A.ValueProvider.ReadInt32(1148), A.ValueProvider.ReadInt32(1152), A.ValueProvider.ReadInt32(1156)))
            Catch saveError As Exception
                ShowMessage.Execute(ConcatThree.Execute(A.StringProvider.GetString(10675),
                    ReplaceText.Execute(ReplaceText.Execute(TitleOf.Invoke(Me), A.StringProvider.GetString(1179), "",
                    A.ValueProvider.ReadInt32(1160), A.ValueProvider.ReadInt32(1164), A.ValueProvider.ReadInt32(1168)),
                    A.StringProvider.GetString(10645), A.StringProvider.GetString(10654),
                    A.ValueProvider.ReadInt32(1172), A.ValueProvider.ReadInt32(1176), A.ValueProvider.ReadInt32(1180)),
                    A.StringProvider.GetString(10694)))
                Exit Sub
            End Try
        End If

        ' The writer opens the derived path with a flag read from ValueProvider and the encoding
        ' returned by Utf8.
        writer = NewWriter.Execute(ReplaceText.Execute(ReplaceText.Execute(TitleOf.Invoke(Me), A.StringProvider.GetString(1179), "",
            A.ValueProvider.ReadInt32(1184), A.ValueProvider.ReadInt32(1188), A.ValueProvider.ReadInt32(1192)),
            A.StringProvider.GetString(10645), A.StringProvider.GetString(10654),
            A.ValueProvider.ReadInt32(1196), A.ValueProvider.ReadInt32(1200), A.ValueProvider.ReadInt32(1204)),
            A.ValueProvider.ReadInt32(1208) <> 0, Utf8.Execute())

        Dim lastIndex As Integer = A.CountGetter.Invoke(A.LineList.Invoke(A.SubtitleSource.Invoke(Me))) - A.ValueProvider.ReadInt32(1212)
        For index As Integer = A.ValueProvider.ReadInt32(1216) To lastIndex Step A.ValueProvider.ReadInt32(1260)
            ' Each row becomes one record: a number from index plus an offset, then three entry
            ' fields taken by column name, joined by fixed separator strings.
            Dim parts(A.ValueProvider.ReadInt32(1220) - 1) As String
            parts(A.ValueProvider.ReadInt32(1224)) = A.TextExtractor.Execute(index + A.ValueProvider.ReadInt32(1228))
            parts(A.ValueProvider.ReadInt32(1232)) = A.StringProvider.GetString(10773)
            parts(A.ValueProvider.ReadInt32(1236)) = TextOf.Invoke(A.EntryAt.Invoke(A.EntryAccessor.Invoke(A.SubtitleSource.Invoke(Me)), index, A.StringProvider.GetString(1309)))
            parts(A.ValueProvider.ReadInt32(1240)) = A.StringProvider.GetString(10778)
            parts(A.ValueProvider.ReadInt32(1244)) = TextOf.Invoke(A.EntryAt.Invoke(A.EntryAccessor.Invoke(A.SubtitleSource.Invoke(Me)), index, A.StringProvider.GetString(1323)))
            parts(A.ValueProvider.ReadInt32(1248)) = A.StringProvider.GetString(10773)
            parts(A.ValueProvider.ReadInt32(1252)) = TextOf.Invoke(A.EntryAt.Invoke(A.EntryAccessor.Invoke(A.SubtitleSource.Invoke(Me)), index, A.StringProvider.GetString(1162)))
            parts(A.ValueProvider.ReadInt32(1256)) = A.StringProvider.GetString(10789)
            ' The record is written as it is, so any line breaks come only from the fixed strings
            ' in parts.
            WriteText.Invoke(writer, ConcatAll.Execute(parts))
        Next

        ' The writer is closed before the confirmation appears, so the file is complete once the
        ' user sees it.
        CloseWriter.Invoke(writer)

        ShowMessage.Execute(ConcatTwo.Execute(A.StringProvider.GetString(10798),
            ReplaceText.Execute(ReplaceText.Execute(TitleOf.Invoke(Me), A.StringProvider.GetString(1179), "",
            A.ValueProvider.ReadInt32(1264), A.ValueProvider.ReadInt32(1268), A.ValueProvider.ReadInt32(1272)),
            A.StringProvider.GetString(10645), A.StringProvider.GetString(10654),
            A.ValueProvider.ReadInt32(1276), A.ValueProvider.ReadInt32(1280), A.ValueProvider.ReadInt32(1284))))
    End Sub

End Class
