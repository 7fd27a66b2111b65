''' <summary>
''' Drives the string panel, both as a toolbar and as a window, against the local page server, and
''' checks the window's settings tab. prepare points the panel's second entry at a served page. It
''' sets the click point as the offset from the browser view's client origin to a spot inside the
''' URL box, and it clears the box and the tab caption. A button click then types the address and
''' Enter there. Each test waits for the caption to change, which proves the page loaded. All bodies
''' run through Ui.Run, on the single thread that owns the forms.
''' </summary>
<Collection("ui")>
Public Class TextInputTests

    ''' <summary>One entry typing a page's address; the point (reference 0 and offsets) on the URL box.</summary>
    Private Shared Function prepare(ByVal f As cytology2s.Form1, ByVal name As String) As Integer
        Dim c As Integer = App.FirstSlot(f)
        Dim view As Control = CType(f.webTab.WebBrowser(c), Control)
        Dim box As TextBox = f.webTab.TextUrl(c)
        ' Both points are in screen coordinates, so their difference does not depend on where the
        ' window sits. For example, an origin at (100,200) and a target at (400,230) give offsets
        ' 300 and 30.
        Dim origin As Point = view.PointToScreen(view.ClientRectangle.Location)
        ' The target is 20 pixels in from the box's right edge and halfway down its height.
        Dim target As Point = box.PointToScreen(New Point(box.Width - 20, box.Height \ 2))
        ' "other" takes index 0, so the entry under test is index 1. The window test clicks
        ' Controls(1) for that reason.
        f.initial.e_strPanelName = {"other", name}
        f.initial.e_strPanelStr = {"x", Pages.Url(name)}
        f.initial.strPanelReference = 0
        f.initial.strPanelOffsetX = target.X - origin.X
        f.initial.strPanelOffsetY = target.Y - origin.Y
        f.initial.strPanelAddEnter = True
        ' Clearing the box and the caption means the waits below succeed only after the new page
        ' has changed them.
        box.Text = ""
        f.webTab.TabPage(c).Text = ""
        Return c
    End Function

    <Fact>
    Public Sub A_toolbar_button_types_its_string_and_Enter_at_the_point_and_x_closes_the_toolbar()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim c As Integer = prepare(f, "delta")
                   Dim tb As New cytology2s.C_strPanelTB(f.ToolStripContainer1)
                   ' The constructor adds a new ToolStrip, and the last one in the top panel is
                   ' taken to be it.
                   Dim strip As ToolStrip = f.ToolStripContainer1.TopToolStripPanel.Controls.OfType(Of ToolStrip).Last()
                   Dim menu As ToolStripDropDownButton = strip.Items.OfType(Of ToolStripDropDownButton).Single()
                   ' Buttons with empty text are filtered out, so only the named entries are
                   ' compared, in entry order.
                   Assert.Equal({"other", "delta"}, menu.DropDownItems.OfType(Of ToolStripButton).Where(Function(b) b.Text <> "").Select(Function(b) b.Text))
                   menu.DropDownItems.OfType(Of ToolStripButton).Single(Function(b) b.Text = "delta").PerformClick()
                   ' The caption shows the first five characters of the title plus "..". So "delta
                   ' page" becomes "delta..".
                   Assert.True(WaitFor(Function() f.webTab.TabPage(c).Text = "delta.."))
                   Assert.Equal(Pages.Url("delta"), f.webTab.TextUrl(c).Text)
                   ' Closing the toolbar raises a message box, and Answering clicks Yes on it
                   ' while the click runs.
                   Ui.Answering(DialogResult.Yes, Sub() strip.Items.OfType(Of ToolStripButton).Single(Function(b) b.Text = "×").PerformClick())
                   Assert.DoesNotContain(strip, f.ToolStripContainer1.TopToolStripPanel.Controls.OfType(Of ToolStrip))
               End Sub)
    End Sub

    <Fact>
    Public Sub A_window_button_types_its_string_and_Enter_at_the_point()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim c As Integer = prepare(f, "echo")
                   ' The My.Forms default instance belongs to the UI thread that Ui.Run uses.
                   Dim p As cytology2s.FormStrPanel = cytology2s.My.MyProject.Forms.FormStrPanel
                   p.Show()
                   Try
                       Assert.Equal({"other", "echo"}, p.FlowLayoutPanelButtons.Controls.Cast(Of Control).Select(Function(b) b.Text))
                       CType(p.FlowLayoutPanelButtons.Controls(1), Button).PerformClick()
                       ' Cutting "echo page" to five characters keeps the trailing space, which
                       ' gives "echo ..".
                       Assert.True(WaitFor(Function() f.webTab.TabPage(c).Text = "echo .."))
                       Assert.Equal(Pages.Url("echo"), f.webTab.TextUrl(c).Text)
                   Finally
                       p.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub The_window_settings_edit_the_entries_and_apply_layout_size_and_topmost()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' Starting from empty lists makes the two added entries indices 0 and 1.
                   f.initial.e_strPanelName = {}
                   f.initial.e_strPanelStr = {}
                   Dim p As cytology2s.FormStrPanel = cytology2s.My.MyProject.Forms.FormStrPanel
                   p.Show()
                   p.TabControl1.SelectedTab = p.TabPageSetting
                   Try
                       p.TextName.Text = "one"
                       p.TextStr.Text = "1"
                       p.ButtonAdd.PerformClick()
                       p.TextName.Text = "two"
                       p.TextStr.Text = "2"
                       p.ButtonAdd.PerformClick()
                       p.ListBoxEntry.SelectedIndex = 0
                       p.TextName.Text = "uno"
                       ' Only the name of entry 0 changes. The next assert shows its string is
                       ' still "1", although TextStr holds "2".
                       p.ButtonChange.PerformClick()
                       Assert.Equal({"uno", "two"}, f.initial.e_strPanelName)
                       Assert.Equal({"1", "2"}, f.initial.e_strPanelStr)
                       p.ListBoxEntry.SelectedIndex = 1
                       p.ButtonRemove.PerformClick()
                       Assert.Equal({"uno"}, f.initial.e_strPanelName)

                       p.RadioHorizontal.Checked = True
                       p.CheckButtonsize.Checked = True
                       p.TextButtonsizeW.Text = "500"
                       ' Blanks are skipped, so " 3 0" reads as 30. The width 500 is clamped to
                       ' 400, the same limit the settings load applies.
                       p.TextButtonsizeH.Text = " 3 0"
                       p.CheckTopmost.Checked = False
                       p.TextOffsetX.Text = "-12"
                       p.ButtonApply.PerformClick()
                       Assert.Equal(400, f.initial.strPanelButtonsizeW)
                       Assert.Equal(30, f.initial.strPanelButtonsizeH)
                       Assert.Equal(-12, f.initial.strPanelOffsetX)
                       Assert.Equal(FlowDirection.LeftToRight, p.FlowLayoutPanelButtons.FlowDirection)
                       ' With the size box checked, each button takes the applied 400 by 30 size.
                       Assert.Equal(New Size(400, 30), p.FlowLayoutPanelButtons.Controls(0).Size)
                       Assert.False(p.TopMost)
                   Finally
                       p.Close()
                   End Try
               End Sub)
    End Sub
End Class
