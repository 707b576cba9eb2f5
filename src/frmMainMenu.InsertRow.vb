' Handles a click by inserting a blank grid row directly below the current row and filling its
' start and end time cells from the "To" hours, minutes and seconds up-downs. The seconds up-down
' is advanced twice in place: by 1.002 for the start time and by another 0.001 for the end time.
' Each later click therefore starts from the advanced value. Both time strings pass through
' ParseFourPartKey and then FormatTimeCode before being stored.
Imports TenTec.Windows.iGridLib

Partial Public Class frmMainMenu
    Inherits System.Windows.Forms.Form

    ' The grid's column keys: number, start, end, text and ad flag.
    Private Const giListDosyaAdi As String = "Number"
    Private Const giListBslZaman As String = "FromTime"
    Private Const giListBitZaman As String = "ToTime"
    Private Const giListTramlat As String = "Translation"
    Private Const giListBitisZamaniText As String = "Ad"

    Private Sub OnAfterClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The index is read before Rows.Add so the new row can later be moved to just after
            ' this row.
            Dim secilenSatirIndex As Integer = gridControl.CurRow.Index
            Dim secilenSatir As iGRow = gridControl.Rows.Add()

            secilenSatir.Cells(giListDosyaAdi).Value = ""
            secilenSatir.Cells(giListBslZaman).Value = ""
            secilenSatir.Cells(giListBitZaman).Value = ""
            secilenSatir.Cells(giListTramlat).Value = ""
            secilenSatir.Cells(giListBitisZamaniText).Value = ""

            Dim ilksaniye As String = ""
            Dim ikincisaniye As String = ""

            ' For example, with hours 1, minutes 2 and seconds 5, seconds becomes 6.002 and the
            ' start string is "01:02:06.002".
            nudToSeconds.Value = CDbl(nudToSeconds.Value) + 1.002

            ' Hours and minutes below 10 get a leading zero, so 1 becomes "01" while 12 stays
            ' "12".
            If nudToHours.Value < 10 Then
                ilksaniye = "0" & CStr(nudToHours.Value)
            Else
                ilksaniye = CStr(nudToHours.Value)
            End If

            If nudToMinutes.Value < 10 Then
                ilksaniye = ilksaniye & ":0" & CStr(nudToMinutes.Value)
            Else
                ilksaniye = ilksaniye & ":" & CStr(nudToMinutes.Value)
            End If

            If nudToSeconds.Value < 10 Then
                ilksaniye = ilksaniye & ":0" & CStr(nudToSeconds.Value)
            Else
                ilksaniye = ilksaniye & ":" & CStr(nudToSeconds.Value)
            End If

            ' The end time is one millisecond after the start, so 6.002 becomes 6.003, giving
            ' "01:02:06.003".
            nudToSeconds.Value = CDbl(nudToSeconds.Value) + 0.001

            If nudToHours.Value < 10 Then
                ikincisaniye = "0" & CStr(nudToHours.Value)
            Else
                ikincisaniye = CStr(nudToHours.Value)
            End If

            If nudToMinutes.Value < 10 Then
                ikincisaniye = ikincisaniye & ":0" & CStr(nudToMinutes.Value)
            Else
                ikincisaniye = ikincisaniye & ":" & CStr(nudToMinutes.Value)
            End If

            If nudToSeconds.Value < 10 Then
                ' Format with "00.000" always pads to two integer digits and three decimals.
                ikincisaniye = ikincisaniye & ":" & Format(nudToSeconds.Value, "00.000")
            Else
                ikincisaniye = ikincisaniye & ":" & Format(nudToSeconds.Value, "00.000")
            End If

            secilenSatir.Cells(giListBslZaman).Value = FormatTimeCode(ParseFourPartKey(ilksaniye))
            secilenSatir.Cells(giListBitZaman).Value = FormatTimeCode(ParseFourPartKey(ikincisaniye))

            ' Moving to the captured index plus one places the row directly under the row that was
            ' current.
            secilenSatir.Move(secilenSatirIndex + 1)
            secilenSatir.Cells(giListBslZaman).Selected = True
            gridControl.PerformAction(iGActions.GoNextRow)
            gridControl.Rows.AutoHeight()
        Catch ex As Exception
        End Try
    End Sub

End Class
