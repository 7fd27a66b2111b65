Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The "ui" collection, together with the assembly-wide switch that turns off parallel runs, keeps
''' these classes from running side by side, since they share one program instance and its files.
''' </summary>
<Collection("ui")>
Public Class RulesTests

    <Fact>
    Public Sub Settings_survive_save_and_load_and_the_button_size_is_clamped()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   ' The shared init.xml is saved first and written back in Finally, so values
                   ' saved here do not reach other tests even when an assert fails.
                   Dim keep As String = File.ReadAllText(App.Documents & "/init.xml")
                   Try
                       Dim s As New cytology2s.C_initial
                       ' Both sizes lie outside the kept range. The asserts expect the width to
                       ' come back as 400 and the height as 10, so Save or Load clamps them into
                       ' that range.
                       s.strPanelButtonsizeW = 500
                       s.strPanelButtonsizeH = 5
                       s.e_strPanelName = {"a", "b"}
                       s.settingRenderEngine = 2
                       s.Save(s)
                       Dim loaded As New cytology2s.C_initial
                       loaded.Load(loaded)
                       Assert.Equal(400, loaded.strPanelButtonsizeW)
                       Assert.Equal(10, loaded.strPanelButtonsizeH)
                       Assert.Equal({"a", "b"}, loaded.e_strPanelName)
                       Assert.Equal(2, loaded.settingRenderEngine)
                   Finally
                       File.WriteAllText(App.Documents & "/init.xml", keep)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub A_missing_init_xml_loads_the_reset_values()
        Ui.Run(Sub()
                   Dim f As cytology2s.Form1 = App.Main()
                   Dim keep As String = File.ReadAllText(App.Documents & "/init.xml")
                   ' Once the file is deleted, Load must not throw. The asserts pin the reset
                   ' values it falls back to.
                   File.Delete(App.Documents & "/init.xml")
                   Try
                       Dim loaded As New cytology2s.C_initial
                       loaded.Load(loaded)
                       Assert.Equal(70, loaded.strPanelButtonsizeW)
                       Assert.Equal(20, loaded.strPanelButtonsizeH)
                       Assert.True(loaded.strPanelAddEnter)
                       Assert.Equal(0, loaded.settingRenderEngine)
                   Finally
                       File.WriteAllText(App.Documents & "/init.xml", keep)
                   End Try
               End Sub)
    End Sub

    <Theory>
    <InlineData("  -1 0 5x", -105)>
    <InlineData("+007", 7)>
    <InlineData("abc", 0)>
    <InlineData("", 0)>
    Public Sub Numbers_are_read_skipping_blanks_and_leading_zeros(ByVal text As String, ByVal expected As Integer)
        ' Both parsers must agree. In "  -1 0 5x" the blanks are skipped and reading stops at "x",
        ' giving -105. In "+007" the sign and leading zeros give 7. Text with no leading digit
        ' gives 0.
        Ui.Run(Sub()
                   Assert.Equal(expected, App.Main().integerVal(text))
                   Assert.Equal(expected, New cytology2s.StdFunc().IntVal(text))
               End Sub)
    End Sub

    <Fact>
    Public Sub Only_StdFunc_turns_an_overflow_into_zero()
        Ui.Run(Sub()
                   ' 99999999999 is beyond the Integer range. StdFunc.IntVal returns 0, while
                   ' Form1.integerVal lets OverflowException escape.
                   Assert.Equal(0, New cytology2s.StdFunc().IntVal("99999999999"))
                   Assert.Throws(Of OverflowException)(Function() App.Main().integerVal("99999999999"))
               End Sub)
    End Sub
End Class
