Imports System.IO

<Collection("ui")>
Public Class UrlAgentSurveyTests

    <Fact>
    Public Sub Addresses_saved_in_the_URL_editor_fill_the_URL_menu_and_load_when_chosen()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim u As cytology2s.FormUrl = cytology2s.My.MyProject.Forms.FormUrl
                   ' Clicking the menu item opens FormUrl modally. Once it is visible, the
                   ' callback fills the list and saves from inside the modal loop.
                   Ui.WithDialog(u, Sub()
                                        ' Lines are split by vbLf and include one empty line
                                        ' between the two addresses.
                                        u.TextUrlList.Text = Pages.Url("日本") & vbLf & vbLf & Pages.Url("charlie") & "?a=1&b=2"
                                        u.ButtonSave.PerformClick()
                                    End Sub, Sub() f.ToolStripMenuItemURL.PerformClick())
                   Dim saved As Byte() = File.ReadAllBytes(App.Documents & "/urllist.txt")
                   ' The file is written in Shift_JIS with CRLF breaks, and the empty line is
                   ' kept.
                   Assert.Equal(Text.Encoding.GetEncoding("shift_jis").GetBytes(Pages.Url("日本") & vbCrLf & vbCrLf & Pages.Url("charlie") & "?a=1&b=2"), saved)
                   Dim items As List(Of ToolStripItem) = f.ToolStripMenuItemUrlSelect.DropDownItems.Cast(Of ToolStripItem).ToList()
                   ' The menu skips the empty line. "&" is doubled in the item text so that
                   ' Windows Forms shows it literally instead of as a mnemonic.
                   Assert.Equal({Pages.Url("日本"), Pages.Url("charlie") & "?a=1&&b=2"}, items.Select(Function(i) i.Text))
                   Dim c As Integer = App.FirstSlot(f)
                   f.webTab.TabPage(c).Text = ""
                   items(1).PerformClick()
                   ' "charlie page" cut to five characters plus ".." gives "charl..".
                   Assert.True(WaitFor(Function() f.webTab.TabPage(c).Text = "charl.."))
                   ' The URL box receives the address with a single "&", so the doubling is only
                   ' in the menu text.
                   Assert.Equal(Pages.Url("charlie") & "?a=1&b=2", f.webTab.TextUrl(c).Text)

                   ' Cancel discards the edit: the file bytes and the two menu items stay as they
                   ' were.
                   Ui.WithDialog(u, Sub()
                                        u.TextUrlList.Text = "changed"
                                        u.ButtonCancel.PerformClick()
                                    End Sub, Sub() f.ToolStripMenuItemURL.PerformClick())
                   Assert.Equal(saved, File.ReadAllBytes(App.Documents & "/urllist.txt"))
                   Assert.Equal(2, f.ToolStripMenuItemUrlSelect.DropDownItems.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub The_chosen_user_agent_is_sent_on_the_next_navigation_and_clearing_sends_the_original()
        ' Each pass restarts the program with render engine setting 2, then 1, so both paths send
        ' the agent.
        For Each engine As Integer In {2, 1}
            Ui.Run(Sub()
                       App.Restart(engine)
                       Dim f As cytology2s.Form1 = App.Main()
                       Dim a As cytology2s.FormUserAgent = cytology2s.My.MyProject.Forms.FormUserAgent
                       ' The original agent is read before any change. It must not be empty,
                       ' because clearing is later checked against it.
                       Dim original As String = a.TextOriginalUserAgent.Text
                       Assert.NotEqual("", original)
                       Dim c As Integer = App.FirstSlot(f)
                       Ui.WithDialog(a, Sub()
                                            a.TextUserAgentSelect.Text = "TestAgent/" & engine
                                            a.TextDescription.Text = "test"
                                            a.ButtonAdd.PerformClick()
                                            a.ButtonClose.PerformClick()
                                        End Sub, Sub() f.ToolStripMenuItemUserAgent.PerformClick())
                       ' Pages.LastAgent reads the User-Agent of the latest request, so the
                       ' navigation must reach the server before the next line.
                       App.Navigate(f, c, Pages.Url("agent"))
                       Assert.Equal("TestAgent/" & engine, Pages.LastAgent())
                       Assert.Equal("test", f.initial.e_userAgentDescription.Last())
                       Ui.WithDialog(a, Sub()
                                            a.ButtonClear.PerformClick()
                                            ' The added agent is last in the list. Selecting it
                                            ' fills the select box, and that is checked before the
                                            ' entry is deleted.
                                            a.ListUserAgent.SelectedIndex = a.ListUserAgent.Items.Count - 1
                                            Assert.Equal("TestAgent/" & engine, a.TextUserAgentSelect.Text)
                                            a.ButtonDelete.PerformClick()
                                            a.ButtonClear.PerformClick()
                                            a.ButtonClose.PerformClick()
                                        End Sub, Sub() f.ToolStripMenuItemUserAgent.PerformClick())
                       ' After the delete the stored agent list is empty, so the next request must
                       ' carry the original agent.
                       Assert.Empty(f.initial.e_userAgentBody)
                       App.Navigate(f, c, Pages.Url("agent"))
                       Assert.Equal(original, Pages.LastAgent())
                   End Sub)
        Next
    End Sub

    <Fact>
    Public Sub The_survey_shows_the_position_in_the_browser_and_the_colour_there()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' The topmost borderless square covers (600,500) to (680,580), so the cursor at
                   ' (640,540) is on its centre.
                   Dim spot As New Form With {.FormBorderStyle = FormBorderStyle.None, .BackColor = Color.FromArgb(&H12, &HAB, &H34),
                                              .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(600, 500, 80, 80), .TopMost = True}
                   spot.Show()
                   Dim s As cytology2s.FormSurvey = cytology2s.My.MyProject.Forms.FormSurvey
                   s.Show()
                   Try
                       Cursor.Position = New Point(640, 540)
                       Assert.True(WaitFor(Function() s.LabelRGB.Text.EndsWith("#12AB34")), s.LabelRGB.Text)
                       ' The same colour as one BGR integer is &H34AB12, which is 52×65536 +
                       ' 171×256 + 18 = 3451666.
                       Assert.Contains("3451666", s.LabelColor.Text)
                       f.setRectangle()
                       ' setRectangle fills ScreenHwnd's left and top. A cursor 5 and 7 pixels
                       ' past them must read as X=5, Y=7.
                       Cursor.Position = New Point(cytology2s.ScreenHwnd.e___screenHwnd_left + 5, cytology2s.ScreenHwnd.e___screenHwnd_top + 7)
                       Assert.True(WaitFor(Function() s.LabelBrowser.Text.EndsWith("X=5  Y=7")), s.LabelBrowser.Text)
                   Finally
                       s.Close()
                       spot.Close()
                   End Try
               End Sub)
    End Sub
End Class
