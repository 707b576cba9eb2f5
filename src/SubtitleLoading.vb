' The steps LoadSubtitle (frmMainMenu.vb) runs to read a subtitle file into the main form's grid.
Imports TenTec.Windows.iGridLib

Public Class clsSubSpliter

    Public Shared Function ReadGenerateFile() As sub_spliter
        Return New sub_spliter
    End Function

    ''' <summary>Nothing when the file cannot be read (see sub_spliter.Splitter).</summary>
    Public Shared Function ReadFile(cSpl As sub_spliter, path As String) As DataTable
        Return cSpl.Splitter(path)
    End Function

    Public Shared Sub ColorRows(cSpl As sub_spliter)
        cSpl.Color_Rows()
    End Sub

End Class

Public Enum SpeechMode
    dontspeek
End Enum

''' <summary>Nothing is spoken: loading only calls these in order.</summary>
Public Class clsSpeech

    Public Shared Sub DestorySad()
    End Sub

    Public Shared Sub InitiateSpeech(form As frmMainMenu)
    End Sub

End Class

Public Class clsGridFiller

    ''' <summary>Replaces the form's grid rows with the table's rows, five cells each.</summary>
    Public Shared Sub Fill(cSpl As sub_spliter, form As frmMainMenu, table As DataTable, mode As SpeechMode)
        Dim records As DataRowCollection = table.Rows
        form.gridControl.Rows.Clear()
        For Each record As DataRow In records
            Dim row As iGRow = form.gridControl.Rows.Add()
            For col As Integer = 0 To 4
                row.Cells(col).Value = record(col)
            Next
        Next
    End Sub

End Class

Public Class clsGr

    ''' <summary>Fits the rows to their text.</summary>
    Public Shared Sub ExposeData(grid As iGrid)
        grid.Rows.AutoHeight()
    End Sub

End Class

Public Class clsFrmMain

    ''' <summary>Makes the first row current, so the time fields and the text show it.</summary>
    Public Shared Sub SetTimes(form As frmMainMenu)
        If form.gridControl.Rows.Count > 0 Then form.gridControl.CurRow = form.gridControl.Rows(0)
    End Sub

End Class
