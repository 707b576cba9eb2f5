' The call layer frmMainMenu.OpenAndSave.vb and .Commands.vb go through: each holder stands for the
' one call its site shows. Its arguments come as x(0), x(1) and so on; where only unattached handlers
' use a holder, its arguments are late-bound.

Namespace Global.App.Singletons

    ''' <summary>One call under four names: OpenAndSave says Invoke or Execute, Commands Apply or Run.</summary>
    Public Class CallHolder
        Private ReadOnly _call As Func(Of Object(), Object)

        Public Sub New([call] As Func(Of Object(), Object))
            _call = [call]
        End Sub

        Public Sub New([call] As Action(Of Object()))
            _call = Function(x)
                        [call](x)
                        Return Nothing
                    End Function
        End Sub

        Public Function Invoke(ParamArray args As Object()) As Object
            ' A lone String() (or Nothing) is passed as the argument array itself; it is one argument.
            If args Is Nothing OrElse args.GetType() IsNot GetType(Object()) Then args = New Object() {args}
            Return _call(args)
        End Function

        Public Function Execute(ParamArray args As Object()) As Object
            Return Invoke(args)
        End Function

        Public Function Apply(ParamArray args As Object()) As Object
            Return Invoke(args)
        End Function

        Public Function Run(ParamArray args As Object()) As Object
            Return Invoke(args)
        End Function
    End Class

    Public Module Holders
        ' Drag and drop
        Public ReadOnly DragData As New CallHolder(Function(x) x(0).Data)
        Public ReadOnly HasData As New CallHolder(Function(x) x(0).GetDataPresent(x(1)))
        Public ReadOnly SetDragEffect As New CallHolder(Sub(x) x(0).Effect = x(1))

        ' Settings and the main form's controls
        Public ReadOnly SettingsOf As New CallHolder(Function(x) x(0).Settings)
        Public ReadOnly ReadSetting As New CallHolder(Function(x) x(0).GetSetting(x(1), x(2), x(3)))
        Public ReadOnly WriteSetting As New CallHolder(Sub(x) x(0).SaveSetting(x(1), x(2), x(3)))
        Public ReadOnly ReplaceTextMenu As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).replaceTextMenuItem)
        Public ReadOnly FileMenu As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).fileToolStripMenuItem)
        Public ReadOnly SetEnabled As New CallHolder(Sub(x) x(0).Enabled = x(1))
        Public ReadOnly TitleOf As New CallHolder(Function(x) DirectCast(x(0), Form).Text)
        Public ReadOnly RefreshControl As New CallHolder(Sub(x) x(0).Refresh())
        Public ReadOnly FocusControl As New CallHolder(Sub(x) x(0).Focus())

        ' File dialogs and forms
        Public ReadOnly OpenDialogOf As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).openFileDialog1)
        Public ReadOnly SaveDialogOf As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).saveFileDialog1)
        Public ReadOnly SetDialogTitle As New CallHolder(Sub(x) x(0).Title = x(1))
        Public ReadOnly SetDialogFilter As New CallHolder(Sub(x) x(0).Filter = x(1))
        Public ReadOnly SetDialogFileName As New CallHolder(Sub(x) x(0).FileName = x(1))
        Public ReadOnly DialogFileName As New CallHolder(Function(x) DirectCast(x(0), FileDialog).FileName)
        Public ReadOnly ShowFileDialog As New CallHolder(Function(x) x(0).ShowDialog())
        Public ReadOnly ShowOwnedDialog As New CallHolder(Function(x) DirectCast(x(0), Form).ShowDialog(DirectCast(x(1), Form)))

        ' Messages and links
        Public ReadOnly ShowMessageBox As New CallHolder(Function(x) MessageBox.Show(CStr(x(0)), CStr(x(1)), CType(x(2), MessageBoxButtons), CType(x(3), MessageBoxIcon)))
        Public ReadOnly ShowMessage As New CallHolder(Function(x) MessageBox.Show(CStr(x(0))))
        Public ReadOnly OpenAddress As New CallHolder(Function(x) Process.Start(CStr(x(0))))

        ' Strings and numbers
        Public ReadOnly AsString As New CallHolder(Function(x) CStr(x(0)))
        Public ReadOnly AsDouble As New CallHolder(Function(x) CDbl(x(0)))
        Public ReadOnly CompareText As New CallHolder(Function(x) String.Compare(CStr(x(0)), CStr(x(1)), CBool(x(2))))
        Public ReadOnly ReplaceText As New CallHolder(Function(x) Replace(CStr(x(0)), CStr(x(1)), CStr(x(2)), CInt(x(3)), CInt(x(4)), CType(x(5), CompareMethod)))
        Public ReadOnly ConcatTwo As New CallHolder(Function(x) String.Concat(CStr(x(0)), CStr(x(1))))
        Public ReadOnly ConcatThree As New CallHolder(Function(x) String.Concat(CStr(x(0)), CStr(x(1)), CStr(x(2))))
        Public ReadOnly ConcatAll As New CallHolder(Function(x) String.Concat(DirectCast(x(0), String())))

        ' Lists
        Public ReadOnly NewList As New CallHolder(Function(x) New ArrayList())
        Public ReadOnly ClearItems As New CallHolder(Sub(x) x(0).Clear())
        Public ReadOnly ItemAt As New CallHolder(Function(x) x(0)(x(1)))

        ' The splitter
        Public ReadOnly NewSplitter As New CallHolder(Function(x) New Subtitle_Editor.sub_spliter)
        Public ReadOnly SplitLines As New CallHolder(Function(x) x(0).Split_Array(x(1)))
        Public ReadOnly RemoveEmptyLines As New CallHolder(Sub(x) DirectCast(x(0), Subtitle_Editor.sub_spliter).Empty_Lines_Remover())
        Public ReadOnly FixLines As New CallHolder(Sub(x) x(0).Fix_Lines())
        Public ReadOnly ColorRows As New CallHolder(Sub(x) x(0).Color_Rows())
        Public ReadOnly CountAdRows As New CallHolder(Function(x) x(0).Count_AdSubs())

        ' Grid rows, cells and colours
        Public ReadOnly TextOf As New CallHolder(Function(x) x(0).Text)
        Public ReadOnly SetValue As New CallHolder(Sub(x) x(0).Value = x(1))
        Public ReadOnly StyleOf As New CallHolder(Function(x) x(0).CellStyle)
        Public ReadOnly BackColorOf As New CallHolder(Function(x) x(0).BackColor)
        Public ReadOnly SetBackColor As New CallHolder(Sub(x) x(0).BackColor = x(1))
        Public ReadOnly AdColor As New CallHolder(Function(x) Color.Yellow)
        Public ReadOnly SameColor As New CallHolder(Function(x) CType(x(0), Color) = CType(x(1), Color))
        Public ReadOnly FillGrid As New CallHolder(Sub(x)
                                                       For Each record As DataRow In DirectCast(x(1), DataTable).Rows
                                                           Dim row As Object = x(0).Rows.Add()
                                                           For col As Integer = 0 To record.ItemArray.Length - 1
                                                               row.Cells(col).Value = record(col)
                                                           Next
                                                       Next
                                                   End Sub)
        Public ReadOnly FitRowHeights As New CallHolder(Sub(x) x(0).AutoHeight())

        ' Files
        Public ReadOnly FileExists As New CallHolder(Function(x) IO.File.Exists(CStr(x(0))))
        Public ReadOnly DeleteFile As New CallHolder(Sub(x) IO.File.Delete(CStr(x(0))))
        Public ReadOnly FileNameOf As New CallHolder(Function(x) IO.Path.GetFileName(CStr(x(0))))
        Public ReadOnly Utf8 As New CallHolder(Function(x) Text.Encoding.UTF8)
        Public ReadOnly NewWriter As New CallHolder(Function(x) New IO.StreamWriter(CStr(x(0)), CBool(x(1)), DirectCast(x(2), Text.Encoding)))
        Public ReadOnly WriteText As New CallHolder(Sub(x) DirectCast(x(0), IO.TextWriter).Write(CStr(x(1))))
        Public ReadOnly CloseWriter As New CallHolder(Sub(x) x(0).Close())
        Public ReadOnly DisposeOf As New CallHolder(Sub(x) x(0).Dispose())

        ' Data tables
        Public ReadOnly NewTable As New CallHolder(Function(x) New DataTable())
        Public ReadOnly ColumnsOf As New CallHolder(Function(x) DirectCast(x(0), DataTable).Columns)
        Public ReadOnly AddTableColumn As New CallHolder(Function(x) DirectCast(x(0), DataColumnCollection).Add(CStr(x(1))))
        Public ReadOnly RowsOf As New CallHolder(Function(x) DirectCast(x(0), DataTable).Rows)
        Public ReadOnly AddTableRow As New CallHolder(Function(x) DirectCast(x(0), DataRowCollection).Add(DirectCast(x(1), Object())))
    End Module

End Namespace
