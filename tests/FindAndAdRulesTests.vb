Imports System.Reflection

Public Class FindAndAdRulesTests

    Private Shared failure As Exception

    Private Shared ReadOnly Property Settings As A.SettingsStore
        Get
            Return A.ApplicationState.Instance.Settings
        End Get
    End Property

    ''' <summary>Once a new window shows (a modal one blocks the caller meanwhile), hands it to steps and
    ''' closes it; what steps throw is kept in failure. Gives up after 10 s.</summary>
    Private Shared Sub WhenOpened(steps As Action(Of Form))
        Dim before As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
        Dim until As Date = Now.AddSeconds(10)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Visible AndAlso Not before.Contains(o))
                               If f Is Nothing AndAlso Now < until Then Return
                               t.Stop()
                               If f Is Nothing Then Return
                               Try
                                   Application.DoEvents()
                                   steps(f)
                               Catch ex As Exception
                                   failure = If(failure, ex)
                               Finally
                                   If f.Visible AndAlso f.DialogResult = DialogResult.None Then f.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The text of a Mono MessageBox.</summary>
    Private Shared Function Message(box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
    End Function

    Private Shared Function Rules(ads As Form) As String()
        Return DirectCast(ads, frmAdRemover).dbAds.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    Private Shared Function MainForm() As frmMainMenu
        failure = Nothing
        Dim form As frmMainMenu = Subtitle_Editor.My.MyProject.Forms.frmMainMenu
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub FindSelectsTheNextCaseSensitiveMatchFromTheCurrentRow()
        Run(Sub()
                Dim cues As String() = {"alpha zero", "Beta", "alpha two", "ALPHA three", "last alpha", "end"}
                Dim srt As String = String.Join(vbCrLf & vbCrLf, cues.Select(Function(c, i) $"{i + 1}{vbCrLf}00:00:0{i},000 --> 00:00:0{i},500{vbCrLf}{c}"))
                Dim form As frmMainMenu = LoadingTests.Load(LoadingTests.WriteSrt(srt, Text.Encoding.UTF8))
                form.gridControl.CurRow = form.gridControl.Rows(1)
                form.findToolStripMenuItem.PerformClick()
                Pump()
                Dim find As frmFind = Subtitle_Editor.My.MyProject.Forms.frmFind
                Assert.Same(form, find.Owner)
                Assert.True(find.Visible)
                find.txtFind.Text = "alpha"
                Dim found As New List(Of Integer)
                For n As Integer = 1 To 3
                    find.btnFind.PerformClick()
                    found.Add(form.gridControl.CurRow.Index)
                Next
                ' Row 0 is before the current row, row 3 differs in case, and after row 4 nothing matches.
                Assert.Equal({2, 4, 4}, found)
                Raise(find, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                Pump()
                Assert.False(find.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AdRemoverListsAddsFiltersDeletesAndKeepsTheRules()
        Run(Sub()
                Settings.SaveSetting("AdRemover", "tb_ads", "www.ads.com" & vbCrLf & "Subs by Team" & vbCrLf)
                Dim form As frmMainMenu = MainForm()
                Dim asked As String = Nothing
                WhenOpened(Sub(f)
                               Dim ads As frmAdRemover = DirectCast(f, frmAdRemover)
                               Assert.Same(form, ads.Owner)
                               Assert.True(ads.Modal)
                               Assert.Equal({"www.ads.com", "Subs by Team"}, Rules(ads))
                               ads.txtAd.Text = "Synced by Bob"
                               ads.btnAdd.PerformClick()
                               Assert.Equal({"www.ads.com", "Subs by Team", "Synced by Bob"}, Rules(ads))
                               ads.txtFilter.Text = "by"
                               Assert.Equal({"Subs by Team", "Synced by Bob"}, Rules(ads))
                               ads.txtFilter.Text = ""
                               ads.dbAds.CurrentCell = ads.dbAds.Rows(0).Cells(0)
                               WhenOpened(Sub(box)
                                              asked = Message(box)
                                              box.DialogResult = DialogResult.Yes
                                          End Sub)
                               Raise(ads.dbAds, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                               Assert.Equal({"Subs by Team", "Synced by Bob"}, Rules(ads))
                               ' A rule added after a deletion does not bring the deleted rule back.
                               ads.txtAd.Text = "Ripped by Ann"
                               ads.btnAdd.PerformClick()
                               Assert.Equal({"Subs by Team", "Synced by Bob", "Ripped by Ann"}, Rules(ads))
                           End Sub)
                form.addContentToolStripMenuItem.PerformClick()
                If failure IsNot Nothing Then Throw failure
                Assert.Equal("Delete the selected rule?", asked)
                Assert.Equal("Subs by Team" & vbCrLf & "Synced by Bob" & vbCrLf & "Ripped by Ann" & vbCrLf, Settings.GetSetting("AdRemover", "tb_ads", ""))

                ' A newly opened window shows the saved rules again.
                Dim shown As String() = Nothing
                Subtitle_Editor.My.MyProject.Forms.frmAdRemover = Nothing
                WhenOpened(Sub(f) shown = Rules(f))
                form.addContentToolStripMenuItem.PerformClick()
                Assert.Equal({"Subs by Team", "Synced by Bob", "Ripped by Ann"}, shown)
                Subtitle_Editor.My.MyProject.Forms.frmAdRemover = Nothing
            End Sub)
    End Sub

    <Fact>
    Public Sub AdRemoverRefusesABlankRuleAndKeepsARuleWhenDeleteIsDeclined()
        Run(Sub()
                Settings.SaveSetting("AdRemover", "tb_ads", "www.ads.com" & vbCrLf)
                Dim form As frmMainMenu = MainForm()
                Dim said As String = Nothing
                WhenOpened(Sub(f)
                               Dim ads As frmAdRemover = DirectCast(f, frmAdRemover)
                               ads.txtAd.Text = "  "
                               WhenOpened(Sub(box) said = Message(box))
                               ads.btnAdd.PerformClick()
                               ads.dbAds.CurrentCell = ads.dbAds.Rows(0).Cells(0)
                               WhenOpened(Sub(box) box.DialogResult = DialogResult.No)
                               Raise(ads.dbAds, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                               Assert.Equal({"www.ads.com"}, Rules(ads))
                           End Sub)
                form.addContentToolStripMenuItem.PerformClick()
                If failure IsNot Nothing Then Throw failure
                Assert.Equal("Please enter a rule.", said)
                Assert.Equal("www.ads.com" & vbCrLf, Settings.GetSetting("AdRemover", "tb_ads", ""))
                Subtitle_Editor.My.MyProject.Forms.frmAdRemover = Nothing
            End Sub)
    End Sub

End Class
