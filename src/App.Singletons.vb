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
        Public ReadOnly InstanceHolder100 As New CallHolder(Function(x) x(0).Data)
        Public ReadOnly SingletonHolder052 As New CallHolder(Function(x) x(0).GetDataPresent(x(1)))
        Public ReadOnly SingletonHolder0772 As New CallHolder(Sub(x) x(0).Effect = x(1))

        ' Settings and the main form's controls
        Public ReadOnly SingletonHolder0802 As New CallHolder(Function(x) x(0).Settings)
        Public ReadOnly InstanceHolder0452 As New CallHolder(Function(x) x(0).GetSetting(x(1), x(2), x(3)))
        Public ReadOnly SingletonHolder0852 As New CallHolder(Sub(x) x(0).SaveSetting(x(1), x(2), x(3)))
        Public ReadOnly SingletonHolder0752 As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).replaceTextMenuItem)
        Public ReadOnly FirstMenuItem As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).fileToolStripMenuItem)
        Public ReadOnly SingletonHolder1202 As New CallHolder(Sub(x) x(0).Enabled = x(1))
        Public ReadOnly SingletonHolder071 As New CallHolder(Function(x) DirectCast(x(0), Form).Text)
        Public ReadOnly SingletonHolder112 As New CallHolder(Sub(x) x(0).Refresh())
        Public ReadOnly Holder31 As CallHolder = Subtitle_Editor.A.SubtitleSource
        Public ReadOnly InstanceHolder097 As New CallHolder(Sub(x) x(0).Focus())

        ' File dialogs and forms
        Public ReadOnly InstanceHolder001 As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).openFileDialog1)
        Public ReadOnly Holder14 As New CallHolder(Function(x) DirectCast(x(0), Subtitle_Editor.frmMainMenu).saveFileDialog1)
        Public ReadOnly InstanceHolder0102 As New CallHolder(Sub(x) x(0).Title = x(1))
        Public ReadOnly InstanceHolder044 As New CallHolder(Sub(x) x(0).Filter = x(1))
        Public ReadOnly InstanceHolder0802 As New CallHolder(Sub(x) x(0).FileName = x(1))
        Public ReadOnly InstanceHolder060 As New CallHolder(Function(x) DirectCast(x(0), FileDialog).FileName)
        Public ReadOnly Holder120 As New CallHolder(Function(x) x(0).ShowDialog())
        Public ReadOnly Holder121 As New CallHolder(Function(x) DirectCast(x(0), Form).ShowDialog(DirectCast(x(1), Form)))

        ' Messages and links
        Public ReadOnly SingletonHolder030 As New CallHolder(Function(x) MessageBox.Show(CStr(x(0)), CStr(x(1)), CType(x(2), MessageBoxButtons), CType(x(3), MessageBoxIcon)))
        Public ReadOnly DialogHolder As New CallHolder(Function(x) MessageBox.Show(CStr(x(0))))
        Public ReadOnly MessageHolder As CallHolder = DialogHolder
        Public ReadOnly SingletonHolder1242 As New CallHolder(Function(x) Process.Start(CStr(x(0))))
        Public ReadOnly Holder58 As CallHolder = SingletonHolder1242

        ' Strings and numbers
        Public ReadOnly Holder20 As New CallHolder(Function(x) x(0).ToString())
        Public ReadOnly Holder137 As New CallHolder(Function(x) CStr(x(0)))
        Public ReadOnly InstanceHolder0142 As CallHolder = Holder137
        Public ReadOnly InstanceHolder1262 As New CallHolder(Function(x) CDbl(x(0)))
        Public ReadOnly SingletonHolder0902 As New CallHolder(Function(x) String.Compare(CStr(x(0)), CStr(x(1)), CBool(x(2))))
        Public ReadOnly SentinelQuartz As New CallHolder(Function(x) Replace(CStr(x(0)), CStr(x(1)), CStr(x(2)), CInt(x(3)), CInt(x(4)), CType(x(5), CompareMethod)))
        Public ReadOnly Holder41 As New CallHolder(Function(x) String.Concat(CStr(x(0)), CStr(x(1))))
        Public ReadOnly InstanceHolder115 As New CallHolder(Function(x) String.Concat(CStr(x(0)), CStr(x(1)), CStr(x(2))))
        Public ReadOnly SingletonHolder147 As New CallHolder(Function(x) String.Concat(DirectCast(x(0), String())))

        ' Lists
        Public ReadOnly Holder135 As New CallHolder(Function(x) New ArrayList())
        Public ReadOnly Holder91 As New CallHolder(Sub(x) x(0).Clear())
        Public ReadOnly ItemCounter As New CallHolder(Function(x) x(0).Count)
        Public ReadOnly ListCountHolder As CallHolder = ItemCounter
        Public ReadOnly SingletonHolder063 As New CallHolder(Function(x) x(0)(x(1)))

        ' The splitter
        Public ReadOnly InstanceHolder1302 As New CallHolder(Function(x) New Subtitle_Editor.sub_spliter)
        Public ReadOnly InstanceHolder130 As New CallHolder(Function(x) x(0).Split_Array(x(1)))
        Public ReadOnly InstanceHolder0382 As New CallHolder(Sub(x) DirectCast(x(0), Subtitle_Editor.sub_spliter).Empty_Lines_Remover())
        Public ReadOnly InstanceHolder0312 As New CallHolder(Sub(x) x(0).Fix_Lines())
        Public ReadOnly SingletonHolder0812 As New CallHolder(Sub(x) x(0).Color_Rows())
        Public ReadOnly SingletonHolder148 As New CallHolder(Function(x) x(0).Count_AdSubs())

        ' Grid rows, cells and colours
        Public ReadOnly InstanceHolder0762 As CallHolder = SingletonHolder063
        Public ReadOnly InstanceHolder1472 As CallHolder = Subtitle_Editor.A.LineAccessor
        Public ReadOnly InstanceHolder052 As New CallHolder(Function(x) x(0).Text)
        Public ReadOnly Holder15 As New CallHolder(Sub(x) x(0).Value = x(1))
        Public ReadOnly CellValueHolder As New CallHolder(Function(x) x(0).CellStyle)
        Public ReadOnly StyleHolder As CallHolder = CellValueHolder
        Public ReadOnly SingletonHolder0562 As New CallHolder(Function(x) x(0).BackColor)
        Public ReadOnly InstanceHolder0322 As New CallHolder(Sub(x) x(0).BackColor = x(1))
        Public ReadOnly InstanceHolder076 As New CallHolder(Function(x) Color.Yellow)
        Public ReadOnly Holder37 As New CallHolder(Function(x) CType(x(0), Color) = CType(x(1), Color))
        Public ReadOnly Holder18 As CallHolder = Holder91
        Public ReadOnly SingletonHolder041 As New CallHolder(Sub(x)
                                                                 For Each record As DataRow In DirectCast(x(1), DataTable).Rows
                                                                     Dim row As Object = x(0).Rows.Add()
                                                                     For col As Integer = 0 To record.ItemArray.Length - 1
                                                                         row.Cells(col).Value = record(col)
                                                                     Next
                                                                 Next
                                                             End Sub)
        Public ReadOnly SingletonHolder122 As New CallHolder(Sub(x) x(0).AutoHeight())

        ' Files
        Public ReadOnly SingletonHolder0282 As New CallHolder(Function(x) IO.File.Exists(CStr(x(0))))
        Public ReadOnly InstanceHolder0782 As New CallHolder(Sub(x) IO.File.Delete(CStr(x(0))))
        Public ReadOnly InstanceHolder088 As New CallHolder(Function(x) IO.Path.GetFileName(CStr(x(0))))
        Public ReadOnly SingletonHolder060 As New CallHolder(Function(x) Text.Encoding.UTF8)
        Public ReadOnly SingletonHolder1322 As New CallHolder(Function(x) New IO.StreamWriter(CStr(x(0)), CBool(x(1)), DirectCast(x(2), Text.Encoding)))
        Public ReadOnly SingletonHolder151 As New CallHolder(Sub(x) DirectCast(x(0), IO.TextWriter).Write(CStr(x(1))))
        Public ReadOnly SingletonHolder015 As New CallHolder(Sub(x) x(0).Close())
        Public ReadOnly InstanceHolder0402 As New CallHolder(Sub(x) x(0).Dispose())

        ' Data tables
        Public ReadOnly InstanceHolder0572 As New CallHolder(Function(x) New DataTable())
        Public ReadOnly SingletonHolder1282 As New CallHolder(Function(x) DirectCast(x(0), DataTable).Columns)
        Public ReadOnly InstanceHolder0462 As New CallHolder(Function(x) DirectCast(x(0), DataColumnCollection).Add(CStr(x(1))))
        Public ReadOnly InstanceHolder0622 As New CallHolder(Function(x) DirectCast(x(0), DataTable).Rows)
        Public ReadOnly SingletonHolder1172 As New CallHolder(Function(x) DirectCast(x(0), DataRowCollection).Add(DirectCast(x(1), Object())))
    End Module

End Namespace
