Imports System.IO

<Collection("ui")>
Public Class BrowserTests

    <Fact>
    Public Sub Start_opens_one_tab_and_plus_at_the_saved_place_and_clears_logged_temp_files()
        Dim leftover As String = App.TempFolder & "/tmp-left-over.bmp"
        Ui.Run(Sub()
                   ' Restart ends the program, so the App.Main call below runs the start-up code
                   ' again with engine 1.
                   App.Restart(1)
                   Dim init As String = File.ReadAllText(App.Documents & "/init.xml")
                   ' The window place is reset to 40,30 because other tests save other places,
                   ' such as 70,50. The pattern also accepts negative values.
                   init = Text.RegularExpressions.Regex.Replace(init, "<e_left>-?\d+</e_left>", "<e_left>40</e_left>")
                   File.WriteAllText(App.Documents & "/init.xml", Text.RegularExpressions.Regex.Replace(init, "<e_top>-?\d+</e_top>", "<e_top>30</e_top>"))
                   Directory.CreateDirectory(App.TempFolder)
                   File.WriteAllText(leftover, "x")
                   ' The temp-file log names the leftover, one path per LF-ended line. The
                   ' start-up is expected to delete every file the log lists.
                   File.WriteAllText(App.TempFolder & "/cytology2s_tmpfilelog.txt", leftover & vbLf)
                   Dim f As cytology2s.Form1 = App.Main()
                   ' A fresh start shows one page tab followed by the "+" tab.
                   Assert.Equal(2, f.TabControl1.TabPages.Count)
                   Assert.Equal("+", f.TabControl1.TabPages(1).Text)
                   Assert.Equal(40, f.Left)
                   Assert.Equal(30, f.Top)
               End Sub)
        ' The file is checked after Ui.Run has returned.
        Assert.False(File.Exists(leftover))
    End Sub

    <Fact>
    Public Sub Shift_Ctrl_Alt_held_at_start_offers_to_reset_the_settings()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim loaded As cytology2s.C_initial = f.initial
                   Process.Start("xdotool", "keydown shift ctrl alt").WaitForExit()
                   Try
                       ' Load is called again on the already loaded settings while the keys are
                       ' held. Answering No leaves the settings as they are, and exactly one
                       ' message must mention the key combination.
                       Dim texts As List(Of String) = Ui.Answering(DialogResult.No, Sub() loaded.Load(loaded))
                       Assert.Contains("Shift+Ctrl+Alt", texts.Single())
                   Finally
                       ' The keys are released in Finally so they cannot stay held down into later
                       ' tests.
                       Process.Start("xdotool", "keyup shift ctrl alt").WaitForExit()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub An_address_typed_with_Enter_loads_and_back_forward_reload_work()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim c As Integer = App.FirstSlot(f)
                   App.Navigate(f, c, Pages.Url("alpha"))
                   ' Navigate waits for a tab title ending in "..", and "alpha.." is the page
                   ' title followed by that suffix.
                   Assert.Equal("alpha..", f.webTab.TabPage(c).Text)
                   App.Navigate(f, c, Pages.Url("bravo"))
                   Assert.True(f.webTab.ButtonBack(c).Enabled)
                   f.webTab.ButtonBack(c).PerformClick()
                   Assert.True(WaitFor(Function() f.webTab.TextUrl(c).Text = Pages.Url("alpha")))
                   f.webTab.ButtonForward(c).PerformClick()
                   Assert.True(WaitFor(Function() f.webTab.TextUrl(c).Text = Pages.Url("bravo")))
                   ' Pages.Count counts how often the page was requested, so a reload must raise
                   ' it by exactly one, a fetch and not a cached copy.
                   Dim loads As Integer = Pages.Count("bravo")
                   f.webTab.ButtonReload(c).PerformClick()
                   Assert.True(WaitFor(Function() Pages.Count("bravo") = loads + 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub Plus_adds_tabs_up_to_21_and_the_last_tab_is_never_closed()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' Selecting the last page, the "+" tab, 25 times tries to add 25 tabs, but the
                   ' count must stop at 21 with "+" after them at index 21.
                   For i As Integer = 1 To 25
                       f.TabControl1.SelectedIndex = f.TabControl1.TabPages.Count - 1
                       Application.DoEvents()
                   Next
                   Assert.Equal(21, f.webTab.TabCount)
                   Assert.Equal("+", f.TabControl1.TabPages(21).Text)
                   ' Closing the first tab 25 times tries to close more tabs than exist, yet one
                   ' tab and the "+" tab must remain.
                   For i As Integer = 1 To 25
                       Dim c As Integer = App.FirstSlot(f)
                       f.webTab.ButtonExit(c).PerformClick()
                       Application.DoEvents()
                   Next
                   Assert.Equal(1, f.webTab.TabCount)
                   Assert.Equal(2, f.TabControl1.TabPages.Count)
                   Assert.True(f.TabControl1.TabPages(0).Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_closed_tab_frees_its_slot_and_later_tabs_move_down()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' Two tabs are added, so at least three are open and a middle tab exists before
                   ' the last one.
                   f.tabPageAdd()
                   f.tabPageAdd()
                   Dim slots As List(Of Integer) = Enumerable.Range(0, f.webTab.Length).Where(Function(i) f.webTab(i) <> -1).ToList()
                   Dim middle As Integer = slots(slots.Count - 2)
                   Dim last As Integer = slots(slots.Count - 1)
                   ' The positions hold only if closing the middle tab marks its slot -1 and moves
                   ' the last tab down one place.
                   Dim lastPosition As Integer = f.webTab(last)
                   App.SelectSlot(f, middle)
                   f.webTab.ButtonExit(middle).PerformClick()
                   Assert.Equal(-1, f.webTab(middle))
                   Assert.Equal(lastPosition - 1, f.webTab(last))
                   ' The freed slot is reused, and its new tab sits just before the "+" tab, at
                   ' Count − 2.
                   Assert.Equal(middle, f.webTab.tabPageAdd())
                   Assert.Equal(f.TabControl1.TabPages.Count - 2, f.webTab(middle))
                   Assert.Same(f.webTab.TabPage(middle), f.TabControl1.TabPages(f.webTab(middle)))
               End Sub)
    End Sub

    <Fact>
    Public Sub The_IME_choice_is_kept_in_the_settings()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   f.ToolStripComboIME.SelectedIndex = 1
                   ' The combo index is stored in the settings as it is; index 1 also turns off
                   ' IME control on the tab control.
                   Assert.Equal(1, f.initial.strIme)
                   Assert.Equal(ImeMode.NoControl, f.TabControl1.ImeMode)
                   f.ToolStripComboIME.SelectedIndex = 0
                   Assert.Equal(0, f.initial.strIme)
               End Sub)
    End Sub

    <Fact>
    Public Sub Exit_saves_the_window_place_and_engine_to_init_xml_for_the_next_start()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   f.Left = 70
                   f.Top = 50
                   ' Choosing WebKit is expected to be saved as engine 2.
                   cytology2s.My.MyProject.Forms.FormSetting.RadioRenderWebkit.Checked = True
                   f.ToolStripMenuItemExit.PerformClick()
                   Assert.True(WaitFor(Function() f.IsDisposed))
                   Dim saved As String = File.ReadAllText(App.Documents & "/init.xml")
                   Assert.Contains("<e_left>70</e_left>", saved)
                   Assert.Contains("<e_top>50</e_top>", saved)
                   Assert.Contains("<e_settingRenderEngine>2</e_settingRenderEngine>", saved)
                   File.WriteAllText(App.Documents & "/init.xml", saved.Replace("<e_settingRenderEngine>2<", "<e_settingRenderEngine>1<"))
                   ' The old form has been disposed, so My.Forms hands out a new Form1, which must
                   ' open at the saved place of 70,50.
                   Dim again As cytology2s.Form1 = App.Main()
                   Assert.Equal(70, again.Left)
                   Assert.Equal(50, again.Top)
               End Sub)
    End Sub

    <Fact>
    Public Sub Version_information_shows_the_name_and_version()
        Ui.Run(Sub()
                   App.Main()
                   Dim v As cytology2s.FormVersion = cytology2s.My.MyProject.Forms.FormVersion
                   v.Show()
                   Assert.Equal(cytology2s.Form1.APPNAME, v.LabelAppName.Text)
                   ' The version label may hold more text, but it must contain the product
                   ' version.
                   Assert.Contains(Application.ProductVersion, v.LabelVersion.Text)
                   v.Close()
               End Sub)
    End Sub
End Class
