''' <summary>
''' Tests of Form1's field lists and its merge list, driven through the Ui helpers, which load data
''' files, find controls by name and click buttons. Prepared builds the state most tests share, a
''' merge list with two rows from the client file and one from the export file. Rows flattens each
''' merge list row into "field|source file|field index" so that a whole list can be compared in one
''' assertion. The tests cover check all, uncheck all and clear, adding fields, moving and removing
''' rows, and a tooltip.
''' </summary>
Public Class ListTests

    ' A client file and an export file loaded, Name and City added from the first, Note from the second.
    Private Shared Function Prepared() As Form1
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile("""Name"",""Low"",""High"",""City""", """Ann"",""100"",""199"",""Oslo"""),
                   Ui.DataFile("""Id"",""Zip"",""Note""", """1"",""150"",""a;b"""))
        Dim first = Ui.Ctl(Of CheckedListBox)(f, "chklstbox1")
        first.SetItemChecked(0, True)
        first.SetItemChecked(3, True)
        Ui.Ctl(Of CheckedListBox)(f, "chklstbox2").SetItemChecked(2, True)
        ' Button3 adds the checked fields of the first list and Button8 those of the second; each
        ' row keeps the field's position in its own file, so City is stored as 3.
        Ui.Click(f, "Button3")
        Ui.Click(f, "Button8")
        Return f
    End Function

    Private Shared Function Rows(ByVal f As Form1) As String()
        ' Only the first two subitems are read, so a row is its text, its source file and its
        ' field index joined by bars.
        Return Ui.Ctl(Of ListView)(f, "ListView1").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToArray()
    End Function

    <Fact>
    Sub CheckAllUncheckAllAndClear()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile("""A"",""B""", """1"",""2"""), Ui.DataFile("""C"",""D"",""E""", """1"",""2"",""3"""))
        Dim first = Ui.Ctl(Of CheckedListBox)(f, "chklstbox1")
        Dim second = Ui.Ctl(Of CheckedListBox)(f, "chklstbox2")
        ' Button4 and Button6 check every field of the first and the second list, Button5 and
        ' Button7 uncheck them, and Button19 and Button20 empty each list.
        Ui.Click(f, "Button4")
        Ui.Click(f, "Button6")
        Assert.Equal(2, first.CheckedItems.Count)
        Assert.Equal(3, second.CheckedItems.Count)
        Ui.Click(f, "Button5")
        Ui.Click(f, "Button7")
        Assert.Equal(0, first.CheckedItems.Count + second.CheckedItems.Count)
        Ui.Click(f, "Button19")
        Assert.Equal(0, first.Items.Count)
        Ui.Click(f, "Button20")
        Assert.Equal(0, second.Items.Count)
    End Sub

    <Fact>
    Sub AddPutsCheckedFieldsOnTheMergeList()
        Dim f = Prepared()
        ' Rows follow the order of adding: client fields in file order, then the export field,
        ' with Note keeping its index 2 from the export header.
        Assert.Equal({"Name|Field Data File|0", "City|Field Data File|3", "Note|Export File|2"}, Rows(f))
        Dim items = Ui.Ctl(Of ListView)(f, "ListView1").Items
        ' City, from the client file, is drawn in navy and Note, from the export file, in dark
        ' green.
        Assert.Equal(Color.Navy, items(1).ForeColor)
        Assert.Equal(Color.DarkGreen, items(2).ForeColor)
    End Sub

    <Fact>
    Sub ChosenFieldIsAddedWithoutItsAsterisks()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile("""Name"",""Low""", """Ann"",""100"""), Nothing)
        Dim first = Ui.Ctl(Of CheckedListBox)(f, "chklstbox1")
        first.SelectedIndex = 1
        ' btncomp1 marks Low as a comparison field with asterisks, but the merge row still gets
        ' the plain name and its index 1.
        Ui.Click(f, "btncomp1")
        first.SetItemChecked(1, True)
        Ui.Click(f, "Button3")
        Assert.Equal({"Low|Field Data File|1"}, Rows(f))
    End Sub

    <Fact>
    Sub MoveRemoveAndClearRows()
        Dim f = Prepared()
        Dim list = Ui.Ctl(Of ListView)(f, "ListView1")
        ' The top row does not move up; a moved row turns bold.
        Ui.SelectRow(list, 0)
        ' Button10 moves a row up and Button11 moves it down; here Name swaps with City, giving
        ' City, Name, Note.
        Ui.Click(f, "Button10")
        Assert.Equal("Name", list.Items(0).Text)
        Ui.Click(f, "Button11")
        Assert.Equal({"City", "Name", "Note"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
        Assert.True(list.Items(1).Font.Bold)
        Assert.False(list.Items(0).Font.Bold)
        Ui.SelectRow(list, 2)
        ' The bottom row stays put on a move down, and moving it up then gives City, Note, Name.
        Ui.Click(f, "Button11")
        Assert.Equal("Note", list.Items(2).Text)
        Ui.Click(f, "Button10")
        Assert.Equal({"City|Field Data File|3", "Note|Export File|2", "Name|Field Data File|0"}, Rows(f))
        ' Remove asks first and takes every selected row.
        list.Items(0).Selected = True
        list.Items(1).Selected = False
        list.Items(2).Selected = True
        ' With City and Name selected and Yes given, both go at once and only Note is left.
        Dim seen = Ui.Answer(Sub() Ui.Click(f, "Button9"), DialogResult.Yes)
        Assert.Equal({"Remove the selected row(s) from the listbox?"}, seen)
        Assert.Equal({"Note|Export File|2"}, Rows(f))
        ' Button13 empties the whole merge list.
        Ui.Click(f, "Button13")
        Assert.Equal(0, list.Items.Count)
    End Sub

    <Fact>
    Sub CompareButtonsShowTheirToolTip()
        Dim f = Ui.NewForm()
        Dim button = Ui.Ctl(Of Button)(f, "btncomp2")
        ' OnMouseMove is protected, so reflection calls it to raise MouseMove as a moving pointer
        ' would, and the handler then sets the tooltip.
        button.GetType().GetMethod("OnMouseMove", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(button, {New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0)})
        Assert.Equal("Select Common Field to Merge By", Ui.Ctl(Of ToolTip)(f, "ToolTip1").GetToolTip(button))
    End Sub

End Class
