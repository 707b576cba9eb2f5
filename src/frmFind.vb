''' <summary>
''' Searches the main form's grid Translation column for the typed text, starting at the row current
''' when the dialog opens, and selects the first matching cell; each later click resumes below the
''' last match.
''' </summary>
Public Class frmFind
    Private curRow As Integer = 0

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmFind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            curRow = frmMainMenu.gridControl.CurRow.Index
        Catch ex As Exception
            ' Any failure reading the current row starts the search at the top.
            curRow = 0
        End Try
        Me.txtFind.SelectAll()
        Me.txtFind.Focus()
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            Dim start As Integer = curRow
            Dim [end] As Integer = frmMainMenu.gridControl.Rows.Count - 1

            ' There is no wrap-around, so past the last row nothing is found; Contains is
            ' case-sensitive.
            For i As Integer = start To [end] Step 1
                If frmMainMenu.gridControl.Cells(i, "Translation").Text.Contains(Me.txtFind.Text) Then
                    frmMainMenu.gridControl.Cells(i, "Translation").Selected = True
                    ' Resumes one past the matched row.
                    curRow = i + 1
                    Return
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
