''' <summary>
''' Tests of the three writers and of choosing comparison fields. Merge (Button12) writes a client
''' row with each export row whose key lies in that client row's range, Join (Button15) pairs rows
''' by position, and Create (Button17) copies the listed fields of one file. ReadyToMerge picks Low
''' and High as the range, Zip as the key and Name, City and Note as output, and the Choose and Add
''' helpers stand in for the user. Output files land in the current folder under fixed names.
''' </summary>
Public Class OutputTests

    ' A brace in a value is written as it stands.
    Private Shared ReadOnly Export As String() = {"""Id"",""Zip"",""Note""", """1"",""150"",""a;b""", """2"",""250"",""{c}""", """3"",""999"",""d"""}

    Private Shared Sub Choose(ByVal f As Form1, ByVal list As String, ByVal index As Integer, ByVal button As String)
        ' Selecting and clicking a compare button marks an unmarked field or unmarks a marked one.
        Ui.Ctl(Of CheckedListBox)(f, list).SelectedIndex = index
        Ui.Click(f, button)
    End Sub

    Private Shared Sub Add(ByVal f As Form1, ByVal list As String, ByVal button As String, ByVal ParamArray indexes() As Integer)
        For Each i In indexes
            ' Fields are checked first, because the add button takes only checked fields.
            Ui.Ctl(Of CheckedListBox)(f, list).SetItemChecked(i, True)
        Next
        Ui.Click(f, button)
    End Sub

    ' Low and High of the client file and Zip of the export file chosen; Name, City and Note listed.
    Private Shared Function ReadyToMerge(Optional ByVal client As String() = Nothing) As Form1
        Dim f = Ui.NewForm()
        ' Without a client array the shared client file is used.
        Ui.Load(f, Ui.DataFile(If(client, Ui.Client)), Ui.DataFile(Export))
        Choose(f, "chklstbox1", 1, "btncomp1")
        Choose(f, "chklstbox1", 2, "btncomp1")
        Choose(f, "chklstbox2", 1, "btncomp2")
        Add(f, "chklstbox1", "Button3", 0, 3)
        Add(f, "chklstbox2", "Button8", 2)
        Return f
    End Function

    <Fact>
    Sub MergeWritesRowsWhoseKeyLiesInARange()
        Dim f = ReadyToMerge()
        Assert.Empty(Ui.Answer(Sub() Ui.Click(f, "Button12")))
        ' Key 150 lies in Ann's 100–199 and 250 in Bob's range, while 999 fits no range, so only
        ' two data lines follow the header, with Note's a;b and {c} written unchanged.
        Assert.Equal({"""Name"",""City"",""Note""", """Ann"",""Oslo"",""a;b""", """Bob"",""Rome"",""{c}"""}, File.ReadAllLines("MERGEdata.csv"))
        ' The bar is left at 2, the number of data lines written.
        Assert.Equal(2, Ui.Ctl(Of ProgressBar)(f, "ProgressBar1").Value)
    End Sub

    <Fact>
    Sub MergeTakesReversedAndOverlappingRanges()
        ' Cy's range is given high to low; Bob's range holds every key, so five lines exceed the bar's four rows.
        Dim f = ReadyToMerge({"""Name"",""Low"",""High"",""City""", """Cy"",""999"",""900"",""Pisa""", """Ann"",""100"",""199"",""Oslo""", """Bob"",""100"",""999"",""Rome"""})
        Assert.Empty(Ui.Answer(Sub() Ui.Click(f, "Button12")))
        ' Output goes export row by export row, each one scanned against the client rows in file
        ' order: 150 hits Ann and Bob, 250 Bob, and 999 hits Cy, whose 999–900 counts as a range,
        ' and then Bob.
        Assert.Equal({"""Name"",""City"",""Note""", """Ann"",""Oslo"",""a;b""", """Bob"",""Rome"",""a;b""", """Bob"",""Rome"",""{c}""", """Cy"",""Pisa"",""d""", """Bob"",""Rome"",""d"""}, File.ReadAllLines("MERGEdata.csv"))
    End Sub

    <Fact>
    Sub MergeJoinAndCreateWithoutFilesSayWhatIsMissing()
        Dim f = Ui.NewForm()
        Assert.Equal({"Browse for files and add to Merge File List!"}, Ui.Answer(Sub() Ui.Click(f, "Button12")))
        Assert.Equal({"Browse for files and add to Merge File List!"}, Ui.Answer(Sub() Ui.Click(f, "Button15")))
        ' Create reports a missing file with its own message, not the one that Merge and Join
        ' share.
        Assert.Equal({"Enter the correct file to the corresponding list and click the appropriate button!"}, Ui.Answer(Sub() Ui.Click(f, "Button17")))
    End Sub

    <Fact>
    Sub CompareMarksUnmarksAndStopsAtTwo()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile(Ui.Client), Ui.DataFile(Export))
        Dim first = Ui.Ctl(Of CheckedListBox)(f, "chklstbox1")
        Choose(f, "chklstbox1", 1, "btncomp1")
        Choose(f, "chklstbox1", 2, "btncomp1")
        Assert.Equal({"Name", "*Low*", "*High*", "City"}, first.Items.Cast(Of String)().ToArray())
        ' Each chosen field is stored as name, index and the file it came from.
        Assert.Equal({"Low,1,FirstFile", "High,2,FirstFile"}, f.sarray)
        Dim seen = Ui.Answer(Sub() Choose(f, "chklstbox1", 3, "btncomp1"))
        ' A third client field is refused while both client slots are full.
        Assert.StartsWith("Maximum number of values are entered!", seen.Single())
        ' Choosing a marked field again unmarks it and frees its slot for another.
        Choose(f, "chklstbox1", 1, "btncomp1")
        Assert.Equal("Low", first.Items(1))
        ' Unmarking empties the field's slot, so City can take it next.
        Assert.Null(f.sarray(0))
        Choose(f, "chklstbox1", 3, "btncomp1")
        Assert.Equal({"Name", "Low", "*High*", "*City*"}, first.Items.Cast(Of String)().ToArray())
        Choose(f, "chklstbox2", 1, "btncomp2")
        Assert.Equal("*Zip*", Ui.Ctl(Of CheckedListBox)(f, "chklstbox2").Items(1))
        Assert.Equal("Zip,1,SecondFile", f.sarray1(0))
    End Sub

    <Fact>
    Sub MergeNeedsTheComparisonFields()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile(Ui.Client), Ui.DataFile(Export))
        Add(f, "chklstbox1", "Button3", 0)
        Choose(f, "chklstbox1", 1, "btncomp1")
        ' Merge checks, in this order, two client fields, one export field and a result delimiter.
        Assert.Equal({"Please choose two fields from client data file."}, Ui.Answer(Sub() Ui.Click(f, "Button12")))
        Choose(f, "chklstbox1", 2, "btncomp1")
        Assert.Equal({"Please choose one field from export file."}, Ui.Answer(Sub() Ui.Click(f, "Button12")))
        Ui.Ctl(Of ComboBox)(f, "cboResultdelimiter").Text = ""
        Assert.Equal({"Please enter a Delimiter for the new file!"}, Ui.Answer(Sub() Ui.Click(f, "Button12")))
    End Sub

    <Fact>
    Sub JoinPairsRowsByPositionInListOrder()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile("""Name"",""City""", """Ann"",""Oslo""", """Bob"",""Rome""", """Cy"",""Bonn"""),
                   Ui.DataFile("""Id"",""Note""", """1"",""a""", """2"",""b""", """3"",""c"""))
        Add(f, "chklstbox1", "Button3", 0, 1)
        Add(f, "chklstbox2", "Button8", 1)
        ' The user renames City to Town and moves Note up above it.
        Dim list = Ui.Ctl(Of ListView)(f, "ListView1")
        list.Items(1).Text = "Town"
        Ui.SelectRow(list, 2)
        Ui.Click(f, "Button10")
        Ui.Ctl(Of ComboBox)(f, "cboResultdelimiter").Text = "009"
        Ui.Ctl(Of ComboBox)(f, "cboResultseparator").Text = ""
        ' An empty result separator needs a Yes before Join goes on; with code 009 the fields are
        ' then split by tabs and written unquoted.
        Dim seen = Ui.Answer(Sub() Ui.Click(f, "Button15"), DialogResult.Yes)
        Assert.Equal({"Are you sure you want to continue without a Separator?"}, seen)
        ' The header follows the list order and the edited row text, so Note comes before the
        ' renamed Town, and client row n is paired with export row n.
        Assert.Equal({"Name" & vbTab & "Note" & vbTab & "Town", "Ann" & vbTab & "a" & vbTab & "Oslo", "Bob" & vbTab & "b" & vbTab & "Rome", "Cy" & vbTab & "c" & vbTab & "Bonn"}, File.ReadAllLines("JOINdata.csv"))
    End Sub

    <Fact>
    Sub JoinAfterMergeStartsItsBarFromZero()
        ' The extra client row Cid makes three client rows for the three export rows, so Join can
        ' pair them all.
        Dim f = ReadyToMerge(Ui.Client.Concat({"""Cid"",""300"",""399"",""Pisa"""}).ToArray())
        Ui.Answer(Sub() Ui.Click(f, "Button12"))
        ' Join gives no message after a Merge has already moved the bar.
        Assert.Empty(Ui.Answer(Sub() Ui.Click(f, "Button15")))
        Assert.Equal({"""Name"",""City"",""Note""", """Ann"",""Oslo"",""a;b""", """Bob"",""Rome"",""{c}""", """Cid"",""Pisa"",""d"""}, File.ReadAllLines("JOINdata.csv"))
    End Sub

    <Fact>
    Sub JoinRefusesAShorterFirstFile()
        Dim f = ReadyToMerge()
        ' With Note moved to the top, the refused row is left half built.
        Dim list = Ui.Ctl(Of ListView)(f, "ListView1")
        Ui.SelectRow(list, 2)
        Ui.Click(f, "Button10")
        ' Two moves up bring Note from the bottom to the top.
        Ui.Click(f, "Button10")
        Dim seen = Ui.Answer(Sub() Ui.Click(f, "Button15"))
        ' The shared client file has fewer rows than the export file, so Join is refused.
        Assert.Equal({"Enter the correct file to the corresponding list and click the appropriate button!"}, seen)
        ' The next Join and Merge start their header afresh.
        Ui.Answer(Sub() Ui.Click(f, "Button15"))
        ' Neither the refused Join nor the one after it leaves its part-built header behind; each
        ' writer's header is Note, Name, City from the list alone.
        Assert.Equal("""Note"",""Name"",""City""", File.ReadAllLines("JOINdata.csv")(0))
        Assert.Empty(Ui.Answer(Sub() Ui.Click(f, "Button12")))
        Assert.Equal("""Note"",""Name"",""City""", File.ReadAllLines("MERGEdata.csv")(0))
    End Sub

    <Fact>
    Sub CreateWritesEveryRowOfOneFile()
        Dim f = Ui.NewForm()
        Ui.Load(f, Ui.DataFile(Ui.Client), Nothing)
        ' Checking City before Name changes nothing, since rows are added in list order, and code
        ' 059 puts ; between the quoted fields.
        Add(f, "chklstbox1", "Button3", 3, 0)
        Ui.Ctl(Of ComboBox)(f, "cboResultdelimiter").Text = "059"
        Assert.Empty(Ui.Answer(Sub() Ui.Click(f, "Button17")))
        Assert.Equal({"""Name"";""City""", """Ann"";""Oslo""", """Bob"";""Rome"""}, File.ReadAllLines("newdata.csv"))
    End Sub

    <Fact>
    Sub CreateFromTheExportFileWritesItsLastRow()
        Dim f = Ui.NewForm()
        Dim export = Ui.DataFile("""Id"",""Note""", """1"",""a""", """2"",""b""")
        ' The file is read both as written and with its final line break cut, and both times the
        ' last row is still written.
        For Each content In {File.ReadAllText(export), File.ReadAllText(export).TrimEnd()}
            File.WriteAllText(export, content)
            Ui.Load(f, Nothing, export)
            ' The merge list is emptied so that each pass adds only its own two rows.
            Ui.Ctl(Of ListView)(f, "ListView1").Items.Clear()
            Add(f, "chklstbox2", "Button8", 0, 1)
            Assert.Empty(Ui.Answer(Sub() Ui.Click(f, "Button17")))
            Assert.Equal({"""Id"",""Note""", """1"",""a""", """2"",""b"""}, File.ReadAllLines("newdata.csv"))
        Next
    End Sub

    <Fact>
    Sub MultiEntryDelimiterIsReplacedInTheOutput()
        Dim f = ReadyToMerge()
        Dim list = Ui.Ctl(Of ListView)(f, "ListView1")
        Ui.SelectRow(list, 2)
        Dim seen = Ui.Answer(Sub() Ui.Click(f, "Button18"),
                             Sub(dialog)
                                 ' Code 124 is given as the new multi-entry delimiter for the
                                 ' selected Note row and confirmed with OK.
                                 Ui.Ctl(Of ComboBox)(dialog, "cbonewmultidel").Text = "124"
                                 Ui.Ctl(Of Button)(dialog, "Button1").PerformClick()
                             End Sub)
        Assert.Empty(seen)
        Ui.Click(f, "Button12")
        ' Note's a;b comes out as a|b, while the field separators stay commas.
        Assert.Equal("""Ann"",""Oslo"",""a|b""", File.ReadAllLines("MERGEdata.csv")(1))
    End Sub

    <Fact>
    Sub MultiEntryNeedsASelectedRow()
        Dim f = ReadyToMerge()
        ' Without a selected merge row the dialog is not opened and a message is shown instead.
        Dim seen = Ui.Answer(Sub() Ui.Click(f, "Button18"))
        Assert.Equal({"Please select a multi-entry field from the Merge File list!"}, seen)
    End Sub

End Class
