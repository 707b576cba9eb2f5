' Rebuilds the start and end times of the grid's current row from the hour, minute and seconds
' up-down controls. Two stored offsets shift the seconds before each text is built. Both texts
' pass through ParseFourPartKey and FormatTimeCode into two cells after five cells are blanked,
' and then the row is reset and brought into view.
Imports TenTec.Windows.iGridLib

Partial Public Class frmMainMenu

    ''' <summary>
    ''' Works only on gridControl.CurCell; sender and e are never read.
    ''' </summary>
    Private Sub RefreshSubtitleRow(sender As Object, e As EventArgs)
        Try
            Dim ClickedRow As iGRow = gridControl.CurCell.Row

            Dim Timing_Start As String = ""
            Dim Timing_end As String = ""

            ' The shift is written back into the control, so it persists after the method returns
            ' and is the base for the end time.
            nudFromSeconds.Value = CDec(CDbl(nudFromSeconds.Value) - A.ValueProvider.ReadDouble(1520))
            ' Each part gets one of two provider strings as prefix or separator. The choice
            ' depends on whether Decimal.Compare's result (-1, 0 or 1) against a stored bound is
            ' below a stored threshold.
            If Decimal.Compare(nudFromHours.Value, CDec(A.ValueProvider.ReadInt32(1528))) < A.ValueProvider.ReadInt32(1532) Then
                Timing_Start = A.StringProvider.GetString(11303) & CStr(nudFromHours.Value)
            Else
                Timing_Start = CStr(nudFromHours.Value)
            End If
            If Decimal.Compare(nudFromMinutes.Value, CDec(A.ValueProvider.ReadInt32(1536))) < A.ValueProvider.ReadInt32(1540) Then
                Timing_Start = Timing_Start & A.StringProvider.GetString(11306) & CStr(nudFromMinutes.Value)
            Else
                Timing_Start = Timing_Start & A.StringProvider.GetString(1320) & CStr(nudFromMinutes.Value)
            End If
            If Decimal.Compare(nudFromSeconds.Value, CDec(A.ValueProvider.ReadInt32(1544))) < A.ValueProvider.ReadInt32(1548) Then
                Timing_Start = Timing_Start & A.StringProvider.GetString(11306) & CStr(nudFromSeconds.Value)
            Else
                Timing_Start = Timing_Start & A.StringProvider.GetString(1320) & CStr(nudFromSeconds.Value)
            End If

            ' A second offset is added to the already shifted seconds, so the control's net change
            ' is the difference of the two offsets.
            nudFromSeconds.Value = CDec(CDbl(nudFromSeconds.Value) + A.ValueProvider.ReadDouble(1552))
            If Decimal.Compare(nudFromHours.Value, CDec(A.ValueProvider.ReadInt32(1560))) < A.ValueProvider.ReadInt32(1564) Then
                Timing_end = A.StringProvider.GetString(11303) & CStr(nudFromHours.Value)
            Else
                Timing_end = CStr(nudFromHours.Value)
            End If
            If Decimal.Compare(nudFromMinutes.Value, CDec(A.ValueProvider.ReadInt32(1568))) < A.ValueProvider.ReadInt32(1572) Then
                Timing_end = Timing_end & A.StringProvider.GetString(11306) & CStr(nudFromMinutes.Value)
            Else
                Timing_end = Timing_end & A.StringProvider.GetString(1320) & CStr(nudFromMinutes.Value)
            End If
            If Decimal.Compare(nudFromSeconds.Value, CDec(A.ValueProvider.ReadInt32(1576))) < A.ValueProvider.ReadInt32(1580) Then
                ' Only the end-time seconds go through Format with a stored pattern; the
                ' start-time seconds use plain CStr.
                Timing_end = Timing_end & A.StringProvider.GetString(1320) & Format(nudFromSeconds.Value, A.StringProvider.GetString(11311))
            Else
                Timing_end = Timing_end & A.StringProvider.GetString(1320) & Format(nudFromSeconds.Value, A.StringProvider.GetString(11311))
            End If

            ' The cells are cleared only once both times are built, so if anything above throws,
            ' the row keeps its data.
            ClickedRow.Cells.Item(A.StringProvider.GetString(11211)).Value = ""
            ClickedRow.Cells.Item(A.StringProvider.GetString(1309)).Value = ""
            ClickedRow.Cells.Item(A.StringProvider.GetString(1323)).Value = ""
            ClickedRow.Cells.Item(A.StringProvider.GetString(1162)).Value = ""
            ClickedRow.Cells.Item(A.StringProvider.GetString(11216)).Value = ""
            ' Start and end take the same ParseFourPartKey then FormatTimeCode path, so both cells
            ' share one layout.
            ClickedRow.Cells.Item(A.StringProvider.GetString(1309)).Value = FormatTimeCode(ParseFourPartKey(Timing_Start))
            ClickedRow.Cells.Item(A.StringProvider.GetString(1323)).Value = FormatTimeCode(ParseFourPartKey(Timing_end))
            ' Drops any custom height back to the grid default.
            ClickedRow.Height = gridControl.DefaultRow.Height
            ClickedRow.Cells.Item(A.StringProvider.GetString(1309)).Selected = A.ValueProvider.ReadInt32(1584) <> 0
            gridControl.CurCell.EnsureVisible()
            ' The action is stored as an integer and cast to iGActions before use.
            gridControl.PerformAction(CType(A.ValueProvider.ReadInt32(1588), iGActions))

        Catch ex As Exception
        End Try
    End Sub

End Class
