Imports System.IO

''' <summary>
''' cytology2s as its start joins it: Documents prepared (init.xml with engine 1, the Gecko
''' stand-in, since IE can't run here), then My.Forms' Form1 shown and loaded. Call on the UI thread.
''' </summary>
Public Module App
    Public ReadOnly Documents As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "/lorlatra/cytology2s"
    Public ReadOnly TempFolder As String = Path.GetTempPath() & "lorlatra/cytology2s"
    Public ReadOnly Top As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(App).Assembly.Location), "../../../../.."))

    Public Function Main() As cytology2s.Form1
        Dim f As cytology2s.Form1 = cytology2s.My.MyProject.Forms.Form1
        If Not f.Visible Then
            Directory.CreateDirectory(Documents & "/addin")
            If Not File.Exists(Documents & "/init.xml") Then
                File.WriteAllText(Documents & "/init.xml", "<?xml version=""1.0""?><C_initial><e_top>30</e_top><e_left>40</e_left>" &
                                  "<e_width>900</e_width><e_height>600</e_height><e_settingRenderEngine>1</e_settingRenderEngine></C_initial>")
            End If
            f.Show()
            WaitFor(Function() f.webTab.TabCount > 0)
        End If
        Return f
    End Function

    ''' <summary>Exits the program and writes the engine into init.xml for the next start.</summary>
    Public Sub Restart(ByVal engine As Integer)
        Dim f As cytology2s.Form1 = Main()
        f.Close()
        WaitFor(Function() f.IsDisposed)
        Dim init As String = File.ReadAllText(Documents & "/init.xml")
        File.WriteAllText(Documents & "/init.xml", Text.RegularExpressions.Regex.Replace(init, "<e_settingRenderEngine>\d</e_settingRenderEngine>", "<e_settingRenderEngine>" & engine & "</e_settingRenderEngine>"))
    End Sub

    ''' <summary>Selects the tab of a slot, as a click on it does, and returns the slot.</summary>
    Public Function SelectSlot(ByVal f As cytology2s.Form1, ByVal slot As Integer) As Integer
        Dim other As Integer = If(f.webTab(slot) = 0, 1, 0)
        If other < f.TabControl1.TabPages.Count - 1 Then f.TabControl1.SelectedIndex = other
        f.TabControl1.SelectedTab = f.webTab.TabPage(slot)
        Application.DoEvents()
        Return slot
    End Function

    ''' <summary>The slot of the first open tab, selected.</summary>
    Public Function FirstSlot(ByVal f As cytology2s.Form1) As Integer
        For i As Integer = 0 To f.webTab.Length - 1
            If f.webTab(i) <> -1 Then Return SelectSlot(f, i)
        Next
        Return -1
    End Function

    ''' <summary>Types the address into the tab's URL box and presses Enter there.</summary>
    Public Sub Navigate(ByVal f As cytology2s.Form1, ByVal slot As Integer, ByVal address As String)
        f.webTab.TabPage(slot).Text = ""
        f.webTab.TextUrl(slot).Text = address
        CallPrivate(f, "textUrl_KeyDown", f.webTab.TextUrl(slot), New KeyEventArgs(Keys.Enter))
        Assert.True(WaitFor(Function() f.webTab.TabPage(slot).Text.EndsWith("..")), "page did not load: " & address)
    End Sub
End Module
