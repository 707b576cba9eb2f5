Imports TenTec.Windows.iGridLib

Partial Public Class frmMainMenu
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Inserts a blank subtitle row below the current one, timed from the hour, minute and second
    ''' fields. Any exception ends the method silently.
    ''' </summary>
    Private Sub ApplyTimeOffsetToGrid(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim zFrm As New sub_spliter
            Try
                ' Captured before Rows.Add appends at the end, so Move below can place the new row
                ' right after the current one.
                Dim secilenSatirIndex As Integer = GiridSub.CurRow.Index
                Dim secilenSatir As iGRow = GiridSub.Rows.Add()

                secilenSatir.Cells(giListDosyaAdi).Value = ""
                secilenSatir.Cells(giListBslZaman).Value = ""
                secilenSatir.Cells(giListBitZaman).Value = ""
                secilenSatir.Cells(giListTramlat).Value = ""
                secilenSatir.Cells(giListBitisZamaniText).Value = ""

                Dim ilksaniye As String = ""
                Dim ikincisaniye As String = ""

                ' This writes back into the field: seconds 5 gives a start of 6.002, and the next
                ' step leaves 6.003 there.
                Txt_vlc_Sure.Value = CDbl(Txt_vlc_Sure.Value) + 1.002

                If Txt_vlc_Saat.Value < 10 Then
                    ilksaniye = "0" & CStr(Txt_vlc_Saat.Value)
                Else
                    ilksaniye = CStr(Txt_vlc_Saat.Value)
                End If

                If Txt_vlc_Dakika.Value < 10 Then
                    ilksaniye = ilksaniye & ":0" & CStr(Txt_vlc_Dakika.Value)
                Else
                    ilksaniye = ilksaniye & ":" & CStr(Txt_vlc_Dakika.Value)
                End If

                ' CStr keeps the value's own decimals, while the end time is padded to three by
                ' Format.
                If Txt_vlc_Sure.Value < 10 Then
                    ilksaniye = ilksaniye & ":0" & CStr(Txt_vlc_Sure.Value)
                Else
                    ilksaniye = ilksaniye & ":" & CStr(Txt_vlc_Sure.Value)
                End If

                ' The end time is one millisecond after the start.
                Txt_vlc_Sure.Value = CDbl(Txt_vlc_Sure.Value) + 0.001

                If Txt_vlc_Saat.Value < 10 Then
                    ikincisaniye = "0" & CStr(Txt_vlc_Saat.Value)
                Else
                    ikincisaniye = CStr(Txt_vlc_Saat.Value)
                End If

                If Txt_vlc_Dakika.Value < 10 Then
                    ikincisaniye = ikincisaniye & ":0" & CStr(Txt_vlc_Dakika.Value)
                Else
                    ikincisaniye = ikincisaniye & ":" & CStr(Txt_vlc_Dakika.Value)
                End If

                If Txt_vlc_Sure.Value < 10 Then
                    ikincisaniye = ikincisaniye & ":" & Format(Txt_vlc_Sure.Value, "00.000")
                Else
                    ikincisaniye = ikincisaniye & ":" & Format(Txt_vlc_Sure.Value, "00.000")
                End If

                secilenSatir.Cells(giListBslZaman).Value = FormatTimeCode(ParseFourPartKey(ilksaniye))
                secilenSatir.Cells(giListBitZaman).Value = FormatTimeCode(ParseFourPartKey(ikincisaniye))

                secilenSatir.Move(secilenSatirIndex + 1)
                secilenSatir.Cells(giListBslZaman).Selected = True
                GiridSub.PerformAction(iGActions.GoNextRow)
                zFrm.Dispose()
                GiridSub.Rows.AutoHeight()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

End Class
