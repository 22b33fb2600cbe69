' Loads two delimited text files picked by the user and parses each one into a two-dimensional
' string grid. The first row's fields are shown as checkable items, one list per file. Each load
' button checks the separator and delimiter combos, opens the file dialog, and calls readfirstfile
' or readsecondfile, which store the grid in form fields. It then calls the matching fill routine,
' which strips the separator from row 0's fields. Checked fields are joined into one
' comma-separated string, then split back into rows of the shared ListView: navy for the first
' list, dark green for the second. Other buttons remove those rows or move them up or down.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loop counters of readfirstfile (R, C) and readsecondfile (R1, C1); because they are fields,
    ''' they still hold the last positions reached after a read finishes.
    ''' </summary>
    Public R As Long 'rows
    Public C As Long 'colms
    Public R1 As Long 'rows
    Public C1 As Long 'colms

    ''' <summary>
    ''' whole_file and whole_file1 hold the full text of the first and second file; lines and lines1
    ''' hold that text split at each carriage return.
    ''' </summary>
    Public whole_file As String
    Public whole_file1 As String
    Public lines() As String
    Public lines1() As String
    ''' <summary>
    ''' Parsed grids, indexed (line, field); the number of columns comes from the fields found on
    ''' the first line.
    ''' </summary>
    Public the_array1(,) As String
    Public the_array2(,) As String
    Public file_name As String
    Public somefile As String
    Public somefile1 As String

    ''' <summary>
    ''' Receive the grids returned by the read functions; Nothing means the read was abandoned after
    ''' a message, and the handlers stop there.
    ''' </summary>
    Public somearray1(,) As String
    Public somearray(,) As String
    ''' <summary>
    ''' Positions of the ListView row before and after a move-up or move-down.
    ''' </summary>
    Public mSelectedIndex As Integer
    Public mOtherIndex As Integer

    ''' <summary>
    ''' Single characters built from the numeric codes typed in the combos; a field boundary in a
    ''' file is separator, delimiter, separator, e.g. codes 34 and 44 make the three-character
    ''' sequence quote, comma, quote.
    ''' </summary>
    Public str1stdel As String
    Public str1stsep As String
    Public str2nddel As String
    Public str2ndsep As String


    ''' <summary>
    ''' Two elements, indices 0 and 1; fillfirstlistbox clears both after filling the first list.
    ''' </summary>
    Public sarray(1) As String


    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cbosecondfile As System.Windows.Forms.ComboBox
    Friend WithEvents cbofirstfile As System.Windows.Forms.ComboBox
    Friend WithEvents chklstbox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstbox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents cbofirstseparator As System.Windows.Forms.ComboBox
    Friend WithEvents cbofirstdelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents cbosecondseparator As System.Windows.Forms.ComboBox
    Friend WithEvents cboseconddelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView

    Private Sub chklstbox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklstbox2.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Loads the second file into chklstbox2, after the separator and delimiter combos have been
    ''' checked.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' An empty separator is allowed only after confirmation; the default button is No, so
        ' pressing Enter cancels.
        If cbosecondseparator.Text = "" Then
            If MessageBox.Show("Are you sure you want to continue without a Separator?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                str2ndsep = ""
            Else
                Exit Sub
            End If
        End If

        ' readsecondfile turns the delimiter text into a character with CInt and Chr, so it must
        ' hold a numeric code.
        If cboseconddelimiter.Text = "" Then
            MsgBox("Please enter a Delimiter!", MsgBoxStyle.Exclamation, "Validate")
        Else
            Try

                With OpenFileDialog1
                    .Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
                    .FilterIndex = 1
                    .Title = "Pick Client Data file to open..."
                    .CheckFileExists = True
                    .CheckPathExists = True
                    .ValidateNames = True
                    .DereferenceLinks = True
                    .InitialDirectory = "c:\"
                    If .ShowDialog() = DialogResult.OK Then
                        ' If the dialog returns an empty name, somefile1 keeps the path from the
                        ' previous load.
                        If .FileName <> "" Then
                            cbosecondfile.Text = .FileName
                            somefile1 = cbosecondfile.Text
                        End If
                    Else
                        Exit Sub
                    End If
                    ' readsecondfile has already shown its own message when it returns Nothing, so
                    ' the current list is left unchanged.
                    somearray1 = readsecondfile(somefile1)
                    If somearray1 Is Nothing Then Exit Sub
                End With

                fillsecondlistbox(somearray1)

            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbosecondfile.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' Loads the first file into chklstbox1; same flow as the second-file handler.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' Confirming only re-blanks the combo here; readfirstfile sets str1stsep from the combo
        ' itself.
        If cbofirstseparator.Text = "" Then
            If MessageBox.Show("Are you sure you want to continue without a Separator?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                cbofirstseparator.Text = ""
            Else
                Exit Sub
            End If
        End If

        If cbofirstdelimiter.Text = "" Then
            MsgBox("Please enter a Delimiter?", MsgBoxStyle.Exclamation, "Validate")

        Else

            Try

                With OpenFileDialog1
                    .Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
                    .FilterIndex = 1
                    .Title = "Pick a Data file to open..."
                    .CheckFileExists = True
                    .CheckPathExists = True
                    .ValidateNames = True
                    .DereferenceLinks = True
                    .InitialDirectory = "c:\"
                    If .ShowDialog() = DialogResult.OK Then
                        If .FileName <> "" Then
                            cbofirstfile.Text = .FileName
                            somefile = cbofirstfile.Text
                        End If
                    Else
                        Exit Sub
                    End If
                    somearray = readfirstfile(somefile)
                    If somearray Is Nothing Then Exit Sub
                End With

                fillfirstlistbox(somearray)

            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads the whole file, checks that the separator and the separator-delimiter-separator
    ''' sequence appear, and fills the_array1 line by line; it returns the grid, or Nothing after
    ''' showing a message.
    ''' </summary>
    Private Function readfirstfile(ByVal file_name As String)

        ' Combo text is a character code, e.g. "9" becomes Chr(9), a tab.
        If cbofirstseparator.Text = "" Then
            str1stsep = ""
        Else
            str1stsep = Chr(CInt(cbofirstseparator.Text))
        End If

        str1stdel = Chr(CInt(cbofirstdelimiter.Text))

        Try
            Dim aFile As New System.IO.StreamReader(file_name, System.Text.Encoding.Default)

            Dim len As Long
            whole_file = aFile.ReadToEnd()
            ' With a separator given, the file must contain it somewhere, otherwise the read stops
            ' here.
            If str1stsep <> "" Then
                len = InStr(whole_file, str1stsep)
                If len = 0 Then 'No Separator entered
                    MsgBox("Incorrect Separator! Please try again", MsgBoxStyle.Exclamation, )
                    ' Leaving early returns Nothing, and both button handlers test for that before
                    ' filling the checklist.
                    aFile.Close()
                    Exit Function
                End If
            End If

            aFile.Close()
            ' Splitting on Cr alone leaves the Lf of a CR LF pair at the start of the next piece,
            ' which is why each field below has both characters removed.
            lines = whole_file.Split(ControlChars.Cr)

            Dim avariant As String

            avariant = lines(0)

            ' Only the first line is tested; it must hold the full separator-delimiter-separator
            ' sequence at least once.
            If InStr(avariant, str1stsep & str1stdel & str1stsep) = 0 Then
                MsgBox("The file does not contain the chosen delimiters!")
                Exit Function
            End If

            If InStrRev(avariant, str1stsep & str1stdel & str1stsep) = 0 Then
                MsgBox("IThe file does not contain the chosen delimiters!")
                Exit Function
            End If

            Dim numrows As Long

            Dim myItem As String

            ' The grid's row upper bound is the number of pieces minus numrows, e.g. 10 pieces and
            ' numrows 1 give rows 0 to 9.
            numrows = getrows()

            Dim avar() As String

            R = 0
            ' The first line fixes the column count. With separator " and delimiter |, the line
            ' "a"|"b"|"c" splits on "|" into "a, b and c", three columns. The outer quotes stay on
            ' the first and last fields until the fill routine strips them.
            avar = Split(lines(R), str1stsep & str1stdel & str1stsep)

            ReDim the_array1(lines.GetLength(0) - numrows, avar.GetLength(0) - 1)


            For R = 0 To the_array1.GetUpperBound(0)
                avar = Split(lines(R), str1stsep & str1stdel & str1stsep)

                ' Fields go into columns by position; a line with fewer fields than the first
                ' leaves its remaining cells Nothing.
                For C = 0 To avar.GetUpperBound(0)
                    myItem = avar(C)
                    myItem = myItem.Replace(ControlChars.Cr, "")
                    myItem = myItem.Replace(ControlChars.Lf, "")
                    the_array1(R, C) = myItem
                Next
            Next

            Return (the_array1)

        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try


    End Function

    ''' <summary>
    ''' Same parsing as readfirstfile, using the second combos and fields, but without getrows.
    ''' </summary>
    Private Function readsecondfile(ByVal file_name As String)

        If cbosecondseparator.Text = "" Then
            str2ndsep = ""
        Else
            str2ndsep = Chr(CInt(cbosecondseparator.Text))
        End If

        str2nddel = Chr(CInt(cboseconddelimiter.Text))

        Try
            Dim aFile As New System.IO.StreamReader(file_name, System.Text.Encoding.Default)
            Dim len As Long
            whole_file1 = aFile.ReadToEnd()
            If str2ndsep <> "" Then
                len = InStr(whole_file1, str2ndsep)
                If len = 0 Then 'No Separator entered
                    MsgBox("Incorrect Separator! Please try again", MsgBoxStyle.Exclamation, )
                    aFile.Close()
                    Exit Function
                End If
            End If
            aFile.Close()
            lines1 = whole_file1.Split(ControlChars.Cr)

            Dim tryvar As String

            tryvar = lines1(0)

            If InStr(tryvar, str2ndsep & str2nddel & str2ndsep) = 0 Then
                MsgBox("The file does not contain the chosen delimiters!")
                Exit Function
            End If

            If InStrRev(tryvar, str2ndsep & str2nddel & str2ndsep) = 0 Then
                MsgBox("The file does not contain the chosen delimiters!")
                Exit Function
            End If

            Dim z As String

            R1 = 0

            Dim vari() As String
            vari = Split(lines1(R1), str2ndsep & str2nddel & str2ndsep)
            ' Every piece from the split gets a row, so a file ending in a line break gives a last
            ' row whose first cell is an empty string.
            ReDim the_array2(lines1.GetLength(0) - 1, vari.GetLength(0) - 1)
            For R1 = 0 To lines1.GetUpperBound(0)
                vari = Split(lines1(R1), str2ndsep & str2nddel & str2ndsep)
                For C1 = 0 To vari.GetUpperBound(0)
                    z = vari(C1)
                    z = z.Replace(ControlChars.Cr, "")
                    z = z.Replace(ControlChars.Lf, "")
                    the_array2(R1, C1) = z
                Next
            Next

            Return (the_array2)

        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Lists only row 0, one item per column, as field names. Removing the separator turns "a into
    ''' a; an empty separator leaves names unchanged.
    ''' </summary>
    Private Sub fillfirstlistbox(ByVal the_array1(,) As String)

        Dim firsttwo As Integer
        Dim justonefield As String
        Dim COunter As Integer
        Dim example1 As Long
        example1 = UBound(the_array1, 2)

        With chklstbox1
            .Items.Clear()
            .BeginUpdate()
            firsttwo = 0
            For COunter = 0 To example1
                justonefield = the_array1(firsttwo, COunter)
                justonefield = Replace(justonefield, str1stsep, "")
                .Items.Add(justonefield)
            Next

            .EndUpdate()
        End With


        ' Clearing indices 0 and 1 resets the whole of sarray.
        Array.Clear(sarray, 0, 2)

    End Sub

    ''' <summary>
    ''' Lists row 0 of the second grid, with str2ndsep removed from each name.
    ''' </summary>
    Private Sub fillsecondlistbox(ByVal the_array2(,) As String)

        Dim firsttwo1 As Integer
        Dim justonefield1 As String

        Dim COunter1 As Integer
        Dim example1 As Long
        example1 = UBound(the_array2, 2)

        With chklstbox2
            .Items.Clear()
            .BeginUpdate()
            firsttwo1 = 0
            For COunter1 = 0 To example1
                justonefield1 = the_array2(firsttwo1, COunter1)
                justonefield1 = Replace(justonefield1, str2ndsep, "")
                .Items.Add(justonefield1)
            Next

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Joins the checked fields of chklstbox1 into one string, each as name, two spaces, "Field
    ''' Data File", three spaces, and the item's index, separated by commas. For example, "Name" at
    ''' index 2 and "*Id*" at index 5 give "Name  Field Data File   2,Id  Field Data File   5". With
    ''' nothing checked, the result is Nothing.
    ''' </summary>
    Private Function getcheckitems()

        Dim itemlen As Long

        Dim fieldname As String

        Dim i As Long

        Dim allitems As String

        For i = 0 To chklstbox1.CheckedItems.Count - 1

            fieldname = chklstbox1.CheckedItems.Item(CInt(i))
            itemlen = Len(fieldname)

            ' Only a name that both starts and ends with * loses its stars: Left drops the last
            ' one, and the Replace with count 1 drops the first.
            If InStr(fieldname, "*") = 1 And InStrRev(fieldname, "*") = itemlen Then
                fieldname = Strings.Left(fieldname, itemlen - 1)
                fieldname = Replace(fieldname, "*", "", 1, 1)
            End If
            If i < chklstbox1.CheckedItems.Count - 1 Then
                allitems = allitems & fieldname & "  Field Data File   " & chklstbox1.CheckedIndices.Item(CInt(i)) & ","
            Else
                allitems = allitems & fieldname & "  Field Data File   " & chklstbox1.CheckedIndices.Item(CInt(i))
            End If

        Next

        Return (allitems)

    End Function
    ''' <summary>
    ''' Same as getcheckitems for chklstbox2, with "Export File" as the middle label.
    ''' </summary>
    Private Function getcheckitems1()

        Dim itemlen As Long

        Dim fieldname As String

        Dim i As Long

        Dim allitems As String

        For i = 0 To chklstbox2.CheckedItems.Count - 1

            fieldname = chklstbox2.CheckedItems.Item(CInt(i))
            itemlen = Len(fieldname)

            If InStr(fieldname, "*") = 1 And InStrRev(fieldname, "*") = itemlen Then
                fieldname = Strings.Left(fieldname, itemlen - 1)
                fieldname = Replace(fieldname, "*", "", 1, 1)
            End If
            If i < chklstbox2.CheckedItems.Count - 1 Then
                allitems = allitems & fieldname & "  Export File   " & chklstbox2.CheckedIndices.Item(CInt(i)) & ","
            Else
                allitems = allitems & fieldname & "  Export File   " & chklstbox2.CheckedIndices.Item(CInt(i))
            End If


        Next

        Return (allitems)

    End Function


    ''' <summary>
    ''' Splits the getcheckitems string at commas and adds one navy row per entry, so field names
    ''' must not contain commas or runs of two spaces.
    ''' </summary>
    Private Sub addlistviewitems()
        Dim itemName As String
        Dim itemIndex As String
        Dim itemString As String

        Dim allitems As String = getcheckitems()
        Dim theFieldname() As String
        Dim pos1 As Long
        Dim pos2 As Long

        theFieldname = Split(allitems, ",")

        ListView1.View = View.Details

        Dim i As Long

        For i = 0 To theFieldname.GetUpperBound(0)
            itemString = theFieldname(i)
            ' pos1 is the first run of two spaces and pos2 the first run of three. In "Name  Field
            ' Data File   2", pos1 is 5 and pos2 is 22. So Mid gives "Field Data File", Right
            ' gives "2" and Left gives "Name".
            pos1 = InStr(itemString, "  ")
            pos2 = InStr(itemString, "   ")

            If Not pos1 = 0 And Not pos2 = 0 Then

                itemIndex = Mid(itemString, pos1 + 2, pos2 - (pos1 + 2))

                itemName = Strings.Right(itemString, Len(itemString) - (pos2 + 2))
                itemString = Strings.Left(itemString, pos1 - 1)

                ' Row text is the field name and i is passed as the image index; the two subitems
                ' hold the file label, then the number.
                Dim lvi As ListViewItem = ListView1.Items.Add(itemString, CInt(i))

                lvi.ForeColor = Color.Navy
                lvi.SubItems.Add(itemIndex)
                lvi.SubItems.Add(itemName)

            Else
                ' An entry without both space runs, such as the empty text left when nothing is
                ' checked, ends the loop.
                Exit For
            End If

        Next


    End Sub

    ''' <summary>
    ''' Same as addlistviewitems for the second list's checked fields, with dark green rows.
    ''' </summary>
    Private Sub addlistviewitems1()

        Dim itemName As String
        Dim itemIndex As String
        Dim itemString As String
        Dim allitems As String = getcheckitems1()
        Dim theFieldname() As String
        Dim pos1 As Long
        Dim pos2 As Long

        theFieldname = Split(allitems, ",")

        ListView1.View = View.Details

        Dim i As Long

        For i = 0 To theFieldname.GetUpperBound(0)

            itemString = theFieldname(i)
            pos1 = InStr(itemString, "  ")
            pos2 = InStr(itemString, "   ")

            If Not pos1 = 0 And Not pos2 = 0 Then

                itemIndex = Mid(itemString, pos1 + 2, pos2 - (pos1 + 2))

                itemName = Strings.Right(itemString, Len(itemString) - (pos2 + 2))
                itemString = Strings.Left(itemString, pos1 - 1)

                Dim lvi As ListViewItem = ListView1.Items.Add(itemString, CInt(i))

                lvi.ForeColor = Color.DarkGreen
                lvi.SubItems.Add(itemIndex)
                lvi.SubItems.Add(itemName)
            Else
                Exit For
            End If

        Next

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        addlistviewitems()

    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        addlistviewitems1()

    End Sub

    ''' <summary>
    ''' Rebuilds one string per ListView row as text, two spaces, the second subitem, three spaces
    ''' and the first subitem, e.g. "Name  2   Field Data File". An empty ListView gives a
    ''' zero-length array.
    ''' </summary>
    Private Function newBuildstring()

        Dim itemIndex As String
        Dim itemName As String
        Dim itemString1 As String
        Dim itemString As String
        Dim lvi As ListViewItem

        Dim ArrayCount As Long = ListView1.Items.Count - 1
        Dim myArray(ArrayCount) As String
        Dim count As Long


        For Each lvi In ListView1.Items
            itemString1 = lvi.Text
            itemIndex = lvi.SubItems(1).Text
            itemName = lvi.SubItems(2).Text
            itemString = itemString1 + "  " + itemName + "   " + itemIndex

            myArray(count) = itemString
            count = count + 1
        Next

        Return (myArray)

    End Function
    ''' <summary>
    ''' Removes the selected rows after confirmation, or beeps when none is selected.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        If ListView1.SelectedIndices.Count > 0 Then
            If MessageBox.Show("Remove the selected row(s) from the listbox?", "Remove", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim litem As ListViewItem

                For Each litem In ListView1.SelectedItems
                    litem.Remove()
                Next
            End If
        Else
            Beep()
        End If

    End Sub
    ''' <summary>
    ''' Moves the focused row up by one, only when it is also selected and not already first.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        Dim selIndex As Long
        Dim myFont As Font
        Dim lvi As ListViewItem

        myFont = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold)

        ' Focusing the ListView first lets FocusedItem report its current row.
        ListView1.Focus()
        lvi = ListView1.FocusedItem
        If lvi Is Nothing Then
            Exit Sub
        End If

        selIndex = lvi.Index

        If lvi.Selected = True Then
            If lvi.Index <> 0 Then

                mSelectedIndex = CInt(selIndex)
                mOtherIndex = mSelectedIndex - 1
                ListView1.BeginUpdate()
                ' The row is removed and a clone is inserted one place higher, e.g. row 3 becomes
                ' row 2 and the old row 2 shifts to 3.
                lvi.Remove()

                ListView1.Items.Insert(mOtherIndex, lvi.Clone)
                Dim lvi1 As ListViewItem = ListView1.Items(mOtherIndex)
                ' A row that was not bold gets the bold font once moved; both branches then
                ' restore selection and focus to the moved row.
                If lvi.Font.Bold = False Then
                    lvi1.Font = myFont
                    ListView1.Focus()
                    ListView1.Items(mOtherIndex).Selected = True
                    ListView1.Items(mOtherIndex).Focused = True
                Else
                    ListView1.Focus()
                    ListView1.Items(mOtherIndex).Selected = True
                    ListView1.Items(mOtherIndex).Focused = True
                End If

                ListView1.EndUpdate()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Moves the focused row down by one, only when it is also selected and not the last.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        Dim selIndex As Long
        Dim myFont As Font
        Dim lvi As ListViewItem

        myFont = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold)

        ListView1.Focus()
        lvi = ListView1.FocusedItem
        If lvi Is Nothing Then
            Exit Sub
        End If

        selIndex = lvi.Index

        If lvi.Selected = True Then
            If lvi.Index <> (ListView1.Items.Count - 1) Then

                mSelectedIndex = CInt(selIndex)
                mOtherIndex = mSelectedIndex + 1
                ListView1.BeginUpdate()
                ' After the removal the rows below shift up, so inserting at the old index plus
                ' one places the row after its former neighbour, e.g. row 3 of six moves to 4.
                lvi.Remove()

                ListView1.Items.Insert(mOtherIndex, lvi.Clone)
                Dim lvi1 As ListViewItem = ListView1.Items(mOtherIndex)
                If lvi.Font.Bold = False Then
                    lvi1.Font = myFont
                    ListView1.Focus()
                    ListView1.Items(mOtherIndex).Selected = True
                    ListView1.Items(mOtherIndex).Focused = True
                Else
                    ListView1.Focus()
                    ListView1.Items(mOtherIndex).Selected = True
                    ListView1.Items(mOtherIndex).Focused = True
                End If

                ListView1.EndUpdate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks every item in the first list.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim i As Integer 'loops

        For i = 0 To chklstbox1.Items.Count - 1
            chklstbox1.SetItemChecked(i, True)
        Next

    End Sub
    ''' <summary>
    ''' Unchecks every item in the first list.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim i As Integer 'loops

        For i = 0 To chklstbox1.Items.Count - 1
            chklstbox1.SetItemChecked(i, False)
        Next

    End Sub

    ''' <summary>
    ''' Checks every item in the second list.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim i As Integer 'loops

        For i = 0 To chklstbox2.Items.Count - 1
            chklstbox2.SetItemChecked(i, True)
        Next

    End Sub
    ''' <summary>
    ''' Unchecks every item in the second list.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim i As Integer 'loops

        For i = 0 To chklstbox2.Items.Count - 1
            chklstbox2.SetItemChecked(i, False)
        Next

    End Sub


    ''' <summary>
    ''' The incoming value is replaced, so the result depends only on the current selection. With
    ''' nothing selected, SelectedIndex is -1 and the result is ",-1,FirstFile".
    ''' </summary>
    Private Function getcomparisonindices(ByVal selitems As String)

        selitems = chklstbox1.SelectedItem & "," & chklstbox1.SelectedIndex & ",FirstFile"
        Return (selitems)

    End Function
    ''' <summary>
    ''' Same as getcomparisonindices for chklstbox2, ending in ",SecondFile".
    ''' </summary>
    Private Function getcomparisonindices1(ByVal selitems1 As String)

        selitems1 = chklstbox2.SelectedItem & "," & chklstbox2.SelectedIndex & ",SecondFile"
        Return (selitems1)

    End Function

End Class
