''' <summary>
''' Keeps a list of ad rules stored as one settings string under "AdRemover"/"tb_ads", one rule per
''' line, and shows it through AdsBindingSource over the first table of AdRemover. Shown reads the
''' string into table rows, FormClosing joins the rows back into the string, and adding a rule runs
''' closing, appends, saves, then reruns Shown. Filter text narrows the grid, and the Delete key
''' removes the current row.
''' </summary>
Public Class frmAdRemover
    Private Sub frmAdRemover_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Each row is followed by CRLF, the last one too: rows "a" and "b" give "a" CRLF "b" CRLF.
        ' An empty table saves an empty string.
        Dim tst As String = ""
        Try
            For s As Integer = 0 To AdRemover.Tables(0).Rows.Count - 1
                If tst = "" Then
                    tst = CStr(AdRemover.Tables(0).Rows(s)(0) & vbCrLf)
                Else
                    tst = CStr(tst & AdRemover.Tables(0).Rows(s)(0) & vbCrLf)
                End If
            Next
            A.ApplicationState.Instance.Settings.SaveSetting("AdRemover", "tb_ads", tst)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmAdRemover_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtAd.Clear()
        txtAd.Focus()
        txtFilter.Clear()
        Dim splitter As New sub_spliter
        Try
            Dim rules As New ArrayList
            rules.Clear()
            ' If reading or splitting throws, the Catch skips the Clear below, so the table keeps
            ' its old rows.
            rules = CType(splitter.Split_Array(CStr(A.ApplicationState.Instance.Settings.GetSetting("AdRemover", "tb_ads", ""))), ArrayList)
            AdRemover.Tables(0).Rows.Clear()
            For d As Integer = 0 To rules.Count - 1
                ' Rows.Add appends a blank row, and the next line fills its first column through
                ' the row count.
                Dim row As DataRow = AdRemover.Tables(0).Rows.Add()
                AdRemover.Tables(0).Rows(AdRemover.Tables(0).Rows.Count - 1)(0) = rules(d)
            Next
        Catch ex As Exception
        End Try
        dbAds.DataSource = AdsBindingSource
        dbAds.DefaultCellStyle.WrapMode = DataGridViewTriState.True
    End Sub

    Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If Replace(txtAd.Text, " ", "") = "" Then
            Dim result As DialogResult = MessageBox.Show("Please enter a rule.")
        Else
            ' Saving the rules as they stand first keeps a rule deleted in this window deleted.
            frmAdRemover_FormClosing(sender, Nothing)
            ' This reads back the string the closing handler just saved, so the new rule lands
            ' after every current row.
            Dim tst As String = CStr(A.ApplicationState.Instance.Settings.GetSetting("AdRemover", "tb_ads", ""))
            If tst = "" Then
                tst = txtAd.Text & vbCrLf
            Else
                tst = tst & txtAd.Text & vbCrLf
            End If
            A.ApplicationState.Instance.Settings.SaveSetting("AdRemover", "tb_ads", tst)
            frmAdRemover_Shown(sender, e)
        End If
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        Try
            If Replace(txtFilter.Text, " ", "") = "" Then
                AdsBindingSource.Filter = Nothing
            Else
                ' Single quotes are doubled, so "don't" becomes 'don''t' inside the expression. If
                ' the filter still throws, the Catch keeps the previous one.
                AdsBindingSource.Filter = "Ad Like '%" & txtFilter.Text.Replace("'", "''") & "%'"
            End If
        Catch ex As Exception
        End Try
        dbAds.DataSource = AdsBindingSource
    End Sub

    Private Sub dbAds_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dbAds.CellContentClick
    End Sub

    Private Sub dbAds_KeyDown(sender As Object, e As KeyEventArgs) Handles dbAds.KeyDown
        If e.KeyCode = Keys.Delete Then
            If MessageBox.Show("Delete the selected rule?", "Ad Remover", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' Removing through the binding source also removes its table row, so the deletion is
                ' saved when the form closes.
                If dbAds.CurrentRow IsNot Nothing Then AdsBindingSource.RemoveAt(dbAds.CurrentRow.Index)
            End If
        End If
    End Sub
End Class
