''' <summary>
''' Tests of reading the two data files: each header's fields fill a checked list, wrong separators
''' or delimiters are refused with a message, and the code combos drive their preview boxes. The
''' private readers are called by reflection where a test needs their return value.
''' </summary>
Public Class LoadTests

    Private Shared Function Items(ByVal f As Form1, ByVal name As String) As String()
        ' Each list entry is returned as a string so a whole list can be compared with an array.
        Return Ui.Ctl(Of CheckedListBox)(f, name).Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

    <Fact>
    Sub FirstFileListsHeaderFields()
        Dim f = Ui.NewForm()
        ' Ui.Answer gathers every message box shown; a good file shows none.
        Dim seen = Ui.Answer(Sub() Ui.Load(f, Ui.DataFile(Ui.Client), Nothing))
        Assert.Empty(seen)
        Assert.Equal({"Name", "Low", "High", "City"}, Items(f, "chklstbox1"))
    End Sub

    <Fact>
    Sub SecondFileListsHeaderFields()
        Dim f = Ui.NewForm()
        Ui.Load(f, Nothing, Ui.DataFile("""Id"",""Zip"",""Note""", """1"",""150"",""a;b"""))
        Assert.Equal({"Id", "Zip", "Note"}, Items(f, "chklstbox2"))
    End Sub

    <Fact>
    Sub ReadersRefuseWrongCodes()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile(Ui.Client), Nothing)
        ' Starting from 0 lets the null check prove that the reader itself returned Nothing.
        Dim result As Object = 0
        ' A file without the separator: the reader warns and returns Nothing, so the list stays.
        Dim seen = Ui.Answer(Sub() result = Ui.CallPrivate(f, "readfirstfile", Ui.DataFile("Name;Low", "Ann;100")))
        Assert.Equal({"Incorrect Separator! Please try again"}, seen)
        Assert.Null(result)
        Assert.Equal(4, Items(f, "chklstbox1").Length)
        ' A header without separator+delimiter+separator.
        seen = Ui.Answer(Sub() result = Ui.CallPrivate(f, "readsecondfile", Ui.DataFile("""Id"";""Zip""", """1"";""2""")))
        Assert.Equal({"The file does not contain the chosen delimiters!"}, seen)
        Assert.Null(result)
        ' An empty delimiter code stops Browse before its dialog.
        Ui.Ctl(Of ComboBox)(f, "cbofirstdelimiter").Text = ""
        seen = Ui.Answer(Sub() Ui.Click(f, "Button1"))
        Assert.Equal({"Please enter a Delimiter?"}, seen)
    End Sub

    <Fact>
    Sub CodePreviewsFollowTheCodes()
        Dim f = Ui.NewForm()
        Dim combo = Ui.Ctl(Of ComboBox)(f, "cboResultdelimiter")
        combo.Items.AddRange({"009", "059"})
        combo.SelectedIndex = 1
        ' The preview box follows the selected code: 059 shows ;.
        Assert.Equal(";", Ui.Ctl(Of TextBox)(f, "txtresdelim").Text)
        Ui.Ctl(Of TextBox)(f, "txtqual2").Text = """"
        Ui.Ctl(Of ComboBox)(f, "cbosecondseparator").Text = ""
        ' Emptying the separator code also empties its qualifier preview.
        Assert.Equal("", Ui.Ctl(Of TextBox)(f, "txtqual2").Text)
    End Sub

End Class
