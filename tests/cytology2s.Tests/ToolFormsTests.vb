Imports System.IO

<Collection("ui")>
Public Class ToolFormsTests

    <Fact>
    Public Sub A_bitmap_becomes_a_VB_array_of_BBGGRR_values()
        Ui.Run(Sub()
                   App.Main()
                   Dim c As cytology2s.FormConvert = cytology2s.My.MyProject.Forms.FormConvert
                   ' FromArgb takes red, green, blue, while the expected text writes each pixel
                   ' blue first. Pure red becomes &H0000FF, and (&H12,&H34,&H56) becomes &H563412.
                   Dim bmp As New Bitmap(2, 2)
                   bmp.SetPixel(0, 0, Color.FromArgb(255, 0, 0))
                   bmp.SetPixel(1, 0, Color.FromArgb(0, 255, 0))
                   bmp.SetPixel(0, 1, Color.FromArgb(0, 0, 255))
                   bmp.SetPixel(1, 1, Color.FromArgb(&H12, &H34, &H56))
                   c.Show()
                   c.PictureBoxBmp.Image = bmp
                   c.TextName.Text = "pic"
                   c.ButtonConvert.PerformClick()
                   ' Each pixel row y becomes one inner array, row 0 first. Lines end with " _"
                   ' continuations, and every row after the first starts with a comma.
                   Assert.Equal("Dim pic As Integer(,) = New Integer(,) { _" & vbCrLf &
                                vbTab & "  {&H0000FF,&H00FF00} _" & vbCrLf &
                                vbTab & ", {&HFF0000,&H563412} _" & vbCrLf &
                                "}" & vbCrLf, c.TextResult.Text)
                   c.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub A_file_that_is_no_image_is_refused_with_a_message_and_the_form_stays()
        ' The name ends in .bmp but the content is text, so the extension alone does not make it
        ' load.
        Dim file As String = Path.Combine(Path.GetTempPath(), "cytology2s_text.bmp")
        IO.File.WriteAllText(file, "not an image")
        Ui.Run(Sub()
                   App.Main()
                   Dim c As cytology2s.FormConvert = cytology2s.My.MyProject.Forms.FormConvert
                   c.Show()
                   ' Mono's file dialog: its name box and Open button are answered once it shows.
                   Dim part As Func(Of String, Control) = Function(n) CType(GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c.OpenFileDialog1), Control)
                   Dim messages As List(Of String) = Nothing
                   ' The Open click shows a modal dialog and blocks inside Answering. Both timers
                   ' keep ticking in the modal loop: Once fills the name box and presses Open as
                   ' soon as the box is visible, then Answering answers the error box with OK.
                   Ui.Once(Function() part("fileNameComboBox").Visible,
                           Sub()
                               part("fileNameComboBox").Text = file
                               CType(part("openSaveButton"), Button).PerformClick()
                           End Sub,
                           Sub() messages = Ui.Answering(DialogResult.OK, Sub() c.ButtonOpen.PerformClick()))
                   ' Refresh and DoEvents let pending messages run before the form's state is
                   ' checked.
                   c.Refresh()
                   Application.DoEvents()
                   ' The single message begins with the full path of the file that was refused.
                   Assert.StartsWith(file & " が開けませんでした", messages.Single())
                   Assert.Null(c.PictureBoxBmp.Image)
                   Assert.True(c.Visible)
                   c.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub The_code_helper_shows_its_notice_on_Gecko_and_builds_a_tree_from_HTML()
        Ui.Run(Sub()
                   App.Main()
                   Dim h As cytology2s.FormHtml = cytology2s.My.MyProject.Forms.FormHtml
                   h.Show()
                   ' The source box opens with a notice text instead of page code.
                   Assert.StartsWith("Geckoモードでは使用できません", h.RichTextHtmlOriginal.Text)
                   h.ButtonClipboard.PerformClick()
                   ' The HTML holds awkward cases: a stray "-->", a comment, two inputs named q, a
                   ' name that starts with a digit, and a script whose string contains a script
                   ' tag.
                   Dim html As String = "<html>a--><!-- c --><body><form name=f1><input name=""q"" id=""box""><input name=""q""><input name=""2col""></form><div id=d2></div><div>y</div><script>w(""<script><\/script>"")</script><script>x</script></body></html>"
                   ' htmlCode is set by reflection and treeSet is invoked directly, so the tree is
                   ' built from this string with no page loaded.
                   Dim htmlCode As Reflection.FieldInfo = h.GetType().GetField("htmlCode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   htmlCode.SetValue(h, html)
                   CallPrivate(h, "treeSet")
                   Dim doc As TreeNode = h.TreeView1.Nodes(0)
                   ' The asserts fix the tree's shape. The first branch groups by name (f1, q,
                   ' 2col, with two elements under q). The second lists tag names once each, in
                   ' order of first appearance. The third lists ids, and the fourth holds one
                   ' node.
                   Dim byName As TreeNode = doc.Nodes(0).Nodes(0)
                   Assert.Equal({"f1", "q", "2col"}, byName.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal(2, byName.Nodes(1).Nodes.Count)
                   Assert.Equal({"html", "body", "form", "input", "div"}, doc.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal({"box", "d2"}, doc.Nodes(2).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Assert.Equal(1, doc.Nodes(3).Nodes.Count)
                   h.TreeView1.SelectedNode = byName.Nodes(1).Nodes(1)
                   ' A name shared by several elements is addressed with an index. A single
                   ' element such as "2col" gets none.
                   Assert.Equal(".WebBrowser.Document.All.GetElementsByName(""q"")(1)", h.TextResult.Text)
                   h.TreeView1.SelectedNode = byName.Nodes(2)
                   Assert.Equal(".WebBrowser.Document.All.GetElementsByName(""2col"")", h.TextResult.Text)
                   ' Selecting the second div under the tag branch puts the whole htmlCode back
                   ' into the source box.
                   h.TreeView1.SelectedNode = doc.Nodes(1).Nodes(4).Nodes(1)
                   Assert.Equal(htmlCode.GetValue(h), h.RichTextHtml.Text)
                   h.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Settings_write_the_IE_render_mode_and_keep_the_new_window_choice()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim s As cytology2s.FormSetting = cytology2s.My.MyProject.Forms.FormSetting
                   s.Show()
                   Assert.False(s.CheckDwm.Enabled)
                   ' Checking the radio writes the registry value at once, with no Apply step. The
                   ' value is read back as 9000.
                   s.RadioRender90000.Checked = True
                   ' Cutting StartupPath plus its separator leaves the executable's file name. For
                   ' example, "/app/bin/x.exe" with "/app/bin" gives "x.exe".
                   Dim key As String = Application.ExecutablePath.Substring(Application.StartupPath.Length + 1)
                   Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION")
                       Assert.Equal(9000, CInt(k.GetValue(key)))
                   End Using
                   s.RadioNewWindow2.Checked = True
                   Assert.Equal(2, f.initial.settingExternalWebBrowserAction)
                   ' Setting choice 0 again leaves the same setting for later tests.
                   s.RadioNewWindow0.Checked = True
                   s.Close()
               End Sub)
    End Sub
End Class
