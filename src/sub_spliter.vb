' Reads a subtitle file into a five-column DataTable and then works on the rows of the main form's
' grid. DetectUTF8 and IsUTF8Bytes choose the text encoding that Splitter uses to read the lines,
' and Splitter groups the lines into cue rows. Split_Array breaks text into lines at CRLF.
' Empty_Lines_Remover, Fix_Lines, Color_Rows and Count_AdSubs all read or change
' frmMainMenu.gridControl, where column 4 holds the translation text and a yellow back color marks
' a row.
Imports System.Text
Imports System.IO
Imports TenTec.Windows.iGridLib


Public Class sub_spliter

    ''' <summary>
    ''' Checks fixed leading byte patterns against the first bytes of the file first. Then it tests
    ''' the whole file as UTF-8, and falls back to code page 1252.
    ''' </summary>
    Private Function DetectUTF8(sFile As String) As Encoding
        'To detect utf-8 encoding without BOM
        Dim byteArray() As Byte
        ReDim byteArray(4407)
        Using aFile As FileStream = File.Open(sFile, FileMode.Open, FileAccess.Read)
            ' Bytes after the end of a short file stay zero in the buffer, so the pattern checks
            ' below never read past its end.
            Dim l As Integer = aFile.Read(byteArray, 0, 4408)
        End Using
        If byteArray(0) = 255 AndAlso byteArray(1) = 254 AndAlso byteArray(2) = 0 AndAlso byteArray(3) = 0 Then Return System.Text.Encoding.UTF32
        If byteArray(0) = 202 AndAlso byteArray(1) = 128 Then Return System.Text.Encoding.Unicode
        If byteArray(0) = 226 AndAlso byteArray(1) = 128 AndAlso byteArray(2) = 153 Then Return System.Text.Encoding.UTF8

        Dim contents As Byte()
        contents = IO.File.ReadAllBytes(sFile)

        ' The whole file is read again here because the buffer above holds only the first 4408
        ' bytes.
        If IsUTF8Bytes(contents) Then
            Return System.Text.Encoding.UTF8
        End If

        Return System.Text.Encoding.GetEncoding(1252)

    End Function

    ''' <summary>
    ''' Decodes the bytes as UTF-8 and encodes them again. The bytes count as UTF-8 only if the
    ''' round trip gives back the same bytes, because invalid sequences turn into replacement
    ''' characters that encode differently.
    ''' </summary>
    Private Function IsUTF8Bytes(data() As Byte) As Boolean

        Dim result As Boolean
        Try
            Dim decoded As String = System.Text.Encoding.UTF8.GetString(data)
            Dim encoded As Byte() = System.Text.Encoding.UTF8.GetBytes(decoded)
            result = encoded.SequenceEqual(data)
        Catch ex As Exception
            result = False
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Each cue becomes one row. For example, the lines "1", "00:00:01,000 --&gt; 00:00:02,000",
    ''' "Hello", "world", "" give Number "1", FromTime "00:00:01,000", ToTime "00:00:02,000", Ad
    ''' "False" and Translation "Hello world". If any exception occurs, the method returns Nothing.
    ''' </summary>
    Function Splitter(ByVal fileName) As DataTable
        Dim dt As DataTable = Nothing
        Dim datatbl As New DataTable
        datatbl.Columns.Add("Number")
        datatbl.Columns.Add("FromTime")
        datatbl.Columns.Add("ToTime")
        datatbl.Columns.Add("Ad")
        datatbl.Columns.Add("Translation")

        Dim Previousrow As String = ""
        Try
            Dim Encode As System.Text.Encoding
            'detect utf8 encode for splitter
            Encode = DetectUTF8(CStr(fileName))
            Dim Lines_Text() As String = File.ReadAllLines(CStr(fileName), Encode)

            Dim Array_List As ArrayList = New ArrayList()

            Dim i As Integer
            For i = 0 To UBound(Lines_Text) Step 1
                Array_List.Add(Lines_Text(i))
            Next

            For j = 0 To Array_List.Count - 1 Step 1

                ' A numeric line starts a new row only when it is the first row or exactly one
                ' more than the previous row's number. Other numeric lines fall through as text.
                If IsNumeric(Array_List(j).ToString) AndAlso (datatbl.Rows.Count = 0 OrElse datatbl.Rows(datatbl.Rows.Count - 1)(0) = Array_List(j) - 1) Then
                    Dim dr As DataRow = datatbl.Rows.Add()
                    datatbl.Rows(datatbl.Rows.Count - 1)(0) = Array_List(j).ToString
                    Previousrow = ""
                ElseIf Array_List(j).ToString.Contains("-->") Then
                    'get the time 
                    Dim strings() As String = Nothing
                    ' Splitting on single spaces puts the start time at index 0 and the end time
                    ' at index 2, because the arrow sits at index 1.
                    strings = Split(CStr(Array_List(j)), " ")
                    datatbl.Rows(datatbl.Rows.Count - 1)(1) = strings(0)
                    datatbl.Rows(datatbl.Rows.Count - 1)(2) = strings(2)
                ElseIf Replace(CStr(Array_List(j)), vbTab, "") = "" Then
                    ' A blank line before the first cue belongs to no cue.
                    If datatbl.Rows.Count = 0 Then Continue For
                    ' A blank line ends the cue, so the text gathered so far is written to
                    ' Translation.
                    datatbl.Rows(datatbl.Rows.Count - 1)(4) = Previousrow
                ElseIf (j > 0 And IsNumeric(Array_List(j).ToString)) AndAlso (Array_List(j - 1) = "" And Array_List(j + 1) <> "") Then
                    ' Two rows are added here, and only the second one gets the number.
                    Dim dr As DataRow = datatbl.Rows.Add()
                    Dim dr2 As DataRow = datatbl.Rows.Add()
                    datatbl.Rows(datatbl.Rows.Count - 1)(0) = Array_List(j).ToString
                    Previousrow = ""
                    Continue For
                Else
                    If Previousrow = "" Then
                        Previousrow = CStr(Array_List(j))
                    Else
                        Previousrow = Previousrow & " " & Array_List(j)
                    End If
                End If

                ' Marks the current row's Ad column "False" after every line that does not skip
                ' ahead with Continue For.
                datatbl.Rows(datatbl.Rows.Count - 1)(3) = "False"
            Next

            ' The last cue may have no trailing blank line, so its text is written after the loop.
            datatbl.Rows(datatbl.Rows.Count - 1)(4) = Previousrow

            dt = datatbl

        Catch ex As Exception
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Splits text at CRLF and stores empty lines as a tab. For example, "a", CRLF, CRLF, "b" gives
    ''' "a", vbTab, "b".
    ''' </summary>
    Public Function Split_Array(ByVal txt As String)


        Dim Array_List_line_index As ArrayList = New ArrayList()

        Dim lines As String = txt

        Do
            Dim lnbyte As Integer = InStr(lines, vbCrLf)
            Dim str As String = ""
            Try
                ' When no CRLF is left, InStr returns 0 and Left throws, so the rest of the text
                ' becomes the last line.
                str = Left(lines, lnbyte - 1)
            Catch ex As Exception
                str = lines
            End Try
            ' In VB an empty string equals Nothing, so the loop ends once all the text has been
            ' used up.
            If lines = Nothing Then Exit Do
            If str = "" Then
                Array_List_line_index.Add(vbTab)
            Else
                Array_List_line_index.Add(str)
            End If
            Try
                ' Removing the final line plus two characters throws, and setting lines to "" ends
                ' the loop on the next pass.
                lines = lines.Remove(0, Len(str) + 2)
            Catch ex As Exception
                lines = ""
            End Try
        Loop

        Return (Array_List_line_index)
    End Function

    ''' <summary>
    ''' First collects the indices of rows whose translation is empty or holds only tabs and spaces,
    ''' then removes those rows. The progress bar shows percent done, for example 3 of 4 rows gives
    ''' 75.
    ''' </summary>
    Public Sub Empty_Lines_Remover()


        Dim count As String = CStr(frmMainMenu.gridControl.Rows.Count)
        Dim total As Integer = 0
        frmMainMenu.progressBar1.Value = 0

        total = 0
        count = CStr(frmMainMenu.gridControl.Rows.Count)
        frmMainMenu.actionLabel.Text = "Removing Empty Lines..."
        frmMainMenu.progressBar1.Refresh()
        frmMainMenu.actionLabel.Refresh()

        Dim list As New ArrayList()
        list.Clear()
        For i As Integer = 0 To frmMainMenu.gridControl.Rows.Count - 1
            Try
                If String.IsNullOrEmpty(frmMainMenu.gridControl.Cells(i, 4).Text) Then
                    list.Add(i)

                ElseIf Replace(Replace(CStr(frmMainMenu.gridControl.Cells(i, 4).Value), vbTab, ""), " ", "") = "" Then
                    list.Add(i)

                End If

            Catch ex As Exception
            End Try
            total += 1
            Try
                frmMainMenu.progressBar1.Value = CInt(Math.Round(total * 100 / CDbl(count), 0))
            Catch ex As Exception
            End Try
            frmMainMenu.progressBar1.Refresh()

        Next
        'use a sorted list from greater number to minor to avoid error reached the end of list.
        list.Reverse()


        total = 0
        frmMainMenu.progressBar1.Value = 0
        count = CStr(list.Count)
        frmMainMenu.actionLabel.Text = "Removing Empty Lines..."
        frmMainMenu.progressBar1.Refresh()
        frmMainMenu.actionLabel.Refresh()
        For i = 0 To list.Count - 1 Step 1

            Dim idx As Integer = CInt(list(i))
            frmMainMenu.gridControl.Rows.RemoveAt(idx)

            total += 1
            Try
                frmMainMenu.progressBar1.Value = CInt(Math.Round(total * 100 / CDbl(count), 0))
            Catch ex As Exception
            End Try
            frmMainMenu.progressBar1.Refresh()
        Next
    End Sub
    ''' <summary>
    ''' Renumbers the Number column 1, 2, 3 and so on, in grid order.
    ''' </summary>
    Public Sub Fix_Lines()
        Try
            For i As Integer = 0 To frmMainMenu.gridControl.Rows.Count - 1
                frmMainMenu.gridControl.Cells(i, "Number").Value = i + 1
            Next
        Catch ex As Exception
        End Try

    End Sub
    Public Sub Color_Rows()
        ' The index alternates between two values only to switch each row's color, starting with
        ' Ivory.
        Dim index As Integer = 725
        For i = 0 To frmMainMenu.gridControl.Rows.Count - 1
            If index = 725 Then
                frmMainMenu.gridControl.Rows(i).CellStyle.BackColor = System.Drawing.Color.Ivory
                index = 10773
            Else
                frmMainMenu.gridControl.Rows(i).CellStyle.BackColor = System.Drawing.Color.Gainsboro
                index = 725
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts the rows whose back color is Yellow.
    ''' </summary>
    Public Function Count_AdSubs() As Integer
        Dim adsubs As Integer = 0
        Try
            For i As Integer = 0 To frmMainMenu.gridControl.Rows.Count - 1
                If frmMainMenu.gridControl.Rows(i).CellStyle.BackColor = System.Drawing.Color.Yellow Then
                    adsubs += 1

                End If
            Next

        Catch ex As Exception
        End Try

        Return adsubs

    End Function

End Class
