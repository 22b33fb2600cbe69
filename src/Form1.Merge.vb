' Merges rows from two loaded tables into a new delimited file: each export row (the_array2) is
' written once for every client row (the_array1) whose low-to-high range, read from two chosen
' client columns, contains the export row's key column. btncomp1_Click and btncomp2_Click record
' the chosen columns in sarray and sarray1. makecompstring turns those choices into a
' "low,key,high" index string. Button12_Click splits that string, writes a header line, then tests
' every export and client row pair and writes one line per match. A FileSystemWatcher on the
' second file's folder shows messages only while the merge runs, and the other handlers manage
' tooltips and exit.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Delimiter placed between fields of every output line, built by Button12_Click from the
    ''' character code typed in cboResultdelimiter.
    ''' </summary>
    Public strResdel As String
    ''' <summary>
    ''' Text wrapped around each output field, built from the code in cboResultseparator; empty when
    ''' the user agrees to merge without one.
    ''' </summary>
    Public strRessep As String
    Public x As Integer
    Public indexitems As String
    Public indexitems1 As String
    Public y As Integer
    ''' <summary>
    ''' Holds the single export key selection at index 0, written by btncomp2_Click and read by
    ''' makecompstring.
    ''' </summary>
    Public sarray1(0) As String
    Public output As String
    ''' <summary>
    ''' The three column indexes are set by makecompstring from the text after the first comma of
    ''' each selection string.
    ''' </summary>
    Public lowindex As Integer
    Public keyindex As Integer
    Public highindex As Integer
    Public lowfield As Object
    Public keyfield As Object
    Public highfield As Object
    ''' <summary>
    ''' Slot of sarray (0 or 1) being deselected in btncomp1_Click; it is set before changeitem is
    ''' called and the slot is cleared afterwards.
    ''' </summary>
    Public holdindex1 As Long
    Public holdindex2 As Long
    ''' <summary>
    ''' When booltest is on and a column index appears in entryarray, each occurrence of
    ''' preventrydel in that column's value is replaced by newentrydel before writing.
    ''' </summary>
    Public preventrydel As String
    Public newentrydel As String
    ''' <summary>
    ''' A new watcher is created on each merge, and its events are turned off in Button12_Click's
    ''' Finally block.
    ''' </summary>
    Public watchmerge As FileSystemWatcher

    Friend WithEvents cboResultseparator As System.Windows.Forms.ComboBox
    Friend WithEvents cboResultdelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents btncomp1 As System.Windows.Forms.Button
    Friend WithEvents btncomp2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar


    ''' <summary>
    ''' Builds the "low,key,high" column index string from the two client selections and the export
    ''' selection, or returns Nothing after a warning when any of the three is missing.
    ''' </summary>
    Private Function makecompstring() As Object
        Dim cntpos As Integer
        Dim delimpos As Long
        lowfield = sarray(0)
        highfield = sarray(1)
        ' A slot emptied by Array.Clear in btncomp1_Click is Nothing, so a deselected field is
        ' caught here and the caller stops before merging.
        If lowfield Is Nothing Then
            MsgBox("Please choose two fields from client data file.", _
                             vbExclamation, "Validate")
            Exit Function
        Else
            If highfield Is Nothing Then
                MsgBox("Please choose two fields from client data file.", _
                                 vbExclamation, "Validate")
                Exit Function
            Else
                keyfield = sarray1(0)
                If keyfield Is Nothing Then
                    MsgBox("Please choose one field from export file.", _
                                     vbExclamation, "Validate")
                    Exit Function
                End If
            End If
        End If
        Dim strtest As String
        strtest = sarray(0)


        ' Reads the text that starts after the first comma and runs to the second comma. If there
        ' is no second comma, delimpos is 0, the length passed to Mid is negative and Mid throws,
        ' and the caller's general handler shows that message.
        cntpos = InStr(strtest, ",")
        delimpos = InStr(cntpos + 1, strtest, ",")
        lowindex = Mid(strtest, cntpos + 1, delimpos - cntpos)

        strtest = sarray(1)

        cntpos = InStr(strtest, ",")
        delimpos = InStr(cntpos + 1, strtest, ",")
        highindex = Mid(strtest, cntpos + 1, delimpos - cntpos)

        Dim strhold As String
        strhold = sarray1(0)

        cntpos = InStr(strhold, ",")
        delimpos = InStr(cntpos + 1, strhold, ",")
        keyindex = Mid(strhold, cntpos + 1, delimpos - cntpos)

        ' For example, low 2, key 5 and high 3 give "2,5,3", which Button12_Click splits back into
        ' three column indexes.
        makecompstring = lowindex & "," & keyindex & "," & highindex
    End Function


    ''' <summary>
    ''' Runs the merge. It validates the result delimiter and separator and writes the header from
    ''' newBuildstring's column list. It then loops over every export row and every client row, and
    ''' writes one output line whenever the export key lies inside the client row's low–high range.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) Handles Button12.Click
        Dim sw As StreamWriter
        Dim savepath As String = cbosecondfile.Text
        Dim Position As Long
        Dim pathtowatch As String
        Dim temppath As String
        ' For "C:\data\exp.txt", Position is 8, savepath becomes "exp.txt" and pathtowatch becomes
        ' "C:\data".
        Position = InStrRev(savepath, Path.DirectorySeparatorChar)
        savepath = Microsoft.VisualBasic.Right(savepath, Len(savepath) - Position)
        temppath = cbosecondfile.Text
        ' A path with no directory separator gives Position 0 and an empty folder, so an empty box
        ' reaches the Try and its messages.
        pathtowatch = Microsoft.VisualBasic.Left(temppath, Math.Max(Position - 1, 0))
        Try
            Dim bolcheck As Boolean
            Dim item1, item2, item3, compstring, testitem1, testitem,  lowcolumn, keycolumn, highcolumn As String
            Dim swapvariable As Object
            Dim cntpos As Long
            Dim delimpos As Long
            Dim cntpos1 As Long
            Dim value2 As Long

            Dim j As Long
            Dim k As Integer
            Dim l As Long
            ' The bar starts from 0 on every merge.
            ProgressBar1.Maximum = UBound(the_array2, 1)
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            ' The output name is "MERGE" plus the second file's name with no folder, so it goes to
            ' the current working directory. The file is overwritten, not appended. Because it is
            ' opened before the checks below, a cancelled merge still leaves an empty file.
            sw = New StreamWriter("MERGE" & savepath, _
                       False, System.Text.Encoding.Default)
            watchmerge = New FileSystemWatcher()
            watchmerge.Path = pathtowatch
            watchmerge.NotifyFilter = NotifyFilters.DirectoryName
            watchmerge.NotifyFilter = watchmerge.NotifyFilter Or NotifyFilters.FileName
            watchmerge.NotifyFilter = watchmerge.NotifyFilter Or NotifyFilters.Attributes
            ' Changed and Created both go to OnCreate, so a change is also reported as a creation.
            AddHandler watchmerge.Changed, AddressOf OnCreate
            AddHandler watchmerge.Created, AddressOf OnCreate
            watchmerge.EnableRaisingEvents = True
            ' The Exit Sub paths still pass through Finally, which closes the writer and stops the
            ' watcher.
            If cboResultdelimiter.Text = "" Then
                MsgBox("Please enter a Delimiter for the new file!", _
                                vbExclamation, "Validate")
                Exit Sub
            End If
            If cboResultseparator.Text = "" Then
                If MessageBox.Show("Are you sure you want to continue without a Separator?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
    MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    cboResultseparator.Text = ""
                Else
                    Exit Sub
                End If
            
            End If

            If cboResultseparator.Text = "" Then
                strRessep = ""
            Else
                ' The combo text is a character code, for example "44" gives a comma and "9" gives
                ' a tab. Non-numeric text raises InvalidCastException, which is caught below with
                ' its own message.
                strRessep = Chr(CInt(cboResultseparator.Text))
            End If
            strResdel = Chr(CInt(cboResultdelimiter.Text))

           
                
                Dim strarray() As String
                ' Each entry is read as a column name, then two spaces, then the column index,
                ' then three spaces, then text naming its source file.
                strarray = newBuildstring()
                output = ""

             ' Nothing means makecompstring already warned the user. The writer is closed and set
             ' to Nothing here, so Finally skips it.
             compstring = makecompstring()
            If compstring Is Nothing Then
                sw.Close()
                sw = Nothing
                Exit Sub
            End If

            ' "2,5,3" splits into lowcolumn "2", keycolumn "5" and highcolumn "3". These strings
            ' are then used directly as array column indexes.
            cntpos = InStr(compstring, ",")
            delimpos = InStr(cntpos + 1, compstring, ",", CompareMethod.Text)

            lowcolumn = Microsoft.VisualBasic.Left(compstring, cntpos - 1)
            keycolumn = Mid(compstring, cntpos + 1, delimpos - (cntpos + 1))
            highcolumn = Microsoft.VisualBasic.Right(compstring, Len(compstring) - delimpos)
            For k = 0 To strarray.GetUpperBound(0)
                    value2 = 0
                l = 0
                testitem = strarray(k)
                ' The header takes the column name, the text before the first two-space run, from
                ' every entry.
                cntpos = InStr(testitem, "  ", CompareMethod.Binary)

                    
                delimpos = InStr(testitem, "   ", CompareMethod.Binary)
                item1 = Microsoft.VisualBasic.Left(testitem, cntpos - 1)

                    ' The last column gets no trailing delimiter. With separator code 34 and
                    ' delimiter code 44, two columns give "Name","City".
                    If k = strarray.GetUpperBound(0) Then
                        output = output & strRessep & item1 & strRessep 
                    Else
                    output = output & strRessep & item1 & strRessep & strResdel
                    End If
            Next

                    ' Any source-file separators left in the header text become the result
                    ' separator.
                    output = Replace(output, str1stsep, strRessep, 1, -1, CompareMethod.Binary)
                output = Replace(output, str2ndsep, strRessep, 1, -1, CompareMethod.Binary)
            
            sw.WriteLine(output)
            output = ""

                ' Both loops start at row 1, so row 0 of each table is never tested. The export
                ' row is the outer loop, so all matches for one export row are written together.
                For l = 1 To UBound(the_array2, 1)

                For value2 = 1 To UBound(the_array1, 1)
                    ' Source separators are removed before comparing, so quoted and unquoted
                    ' values compare alike.
                    item1 = Replace(the_array1(value2, lowcolumn), str1stsep, "", 1, -1, CompareMethod.Binary)
                    item2 = Replace(the_array2(l, keycolumn), str2ndsep, "", 1, -1, CompareMethod.Binary)
                    item3 = Replace(the_array1(value2, highcolumn), str1stsep, "", 1, -1, CompareMethod.Binary)

                    ' The range test compares strings, so ordering follows string comparison, not
                    ' numeric value. A row whose low value is above its high value has the two
                    ' values swapped for its own test.
                    If item1 > item3 Then
                    swapvariable = item1
                    item1 = item3
                    item3 = swapvariable
                    End If
                    ' The range is inclusive at both ends. Every export row and client row pair
                    ' that matches writes its own line, so an export row inside several client
                    ' ranges is written several times, and the bar stops at its end. With no matches,
                    ' only the header line is written.
                    If item2 >= item1 And item2 <= item3 Then
                        ' Builds the output line in the same column order as the header, pulling
                        ' each value from the current client row or the current export row.
                        For k = 0 To strarray.GetUpperBound(0)
                                testitem1 = strarray(k)
                                bolcheck = False
                                cntpos = InStr(testitem1, "  ", CompareMethod.Binary)
                            cntpos1 = InStr(testitem1, "   ", CompareMethod.Binary)
                                ' For "Name  4   Field Data File", the two-space run is at 5 and
                                ' the three-space run at 8. Mid then takes 1 character from
                                ' position 7, giving "4".
                                testitem = Mid(testitem1, cntpos + 2, cntpos1 - (cntpos + 2))
                                ' compstring is reused as a scratch value here. This does no harm
                                ' because the three column indexes were already split out above.
                                If booltest = True Then
                                    For j = 0 To entryarray.GetUpperBound(0)
                                        compstring = entryarray(j)
                                        If compstring = testitem Then
                                            bolcheck = True
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' An entry containing neither source text adds no value to the
                                ' data line, even though the header has a column for it.
                                If InStr(testitem1, "Field Data File") Then

                                If k = strarray.GetUpperBound(0) Then
                                    item1 = the_array1(value2, testitem)
                                    item1 = Replace(item1, str1stsep, "", 1, -1, CompareMethod.Binary)
                                    If bolcheck = True Then
                                        item1 = Replace(item1, preventrydel, newentrydel, 1, -1, CompareMethod.Binary)

                                    End If
                                    output = output & strRessep & item1 & strRessep 
                                Else
                                    item1 = the_array1(value2, testitem)
                                    item1 = Replace(item1, str1stsep, "", 1, -1, CompareMethod.Binary)
                                    If bolcheck = True Then
                                        item1 = Replace(item1, preventrydel, newentrydel, 1, -1, CompareMethod.Binary)

                                    End If
                                    output = output & strRessep & item1 & strRessep & strResdel
                                    End If
                                ElseIf InStr(testitem1, "Export File") Then

                                    If k = strarray.GetUpperBound(0) Then
                                        item2 = the_array2(l, testitem)
                                        item2 = Replace(item2, str2ndsep, "", 1, -1, CompareMethod.Binary)
                                        If bolcheck = True Then
                                            item2 = Replace(item2, preventrydel, newentrydel, 1, -1, CompareMethod.Binary)

                                        End If
                                        output = output & strRessep & item2 & strRessep 
                                    Else
                                        item2 = the_array2(l, testitem)
                                        item2 = Replace(item2, str2ndsep, "", 1, -1, CompareMethod.Binary)
                                        If bolcheck = True Then
                                            item2 = Replace(item2, preventrydel, newentrydel, 1, -1, CompareMethod.Binary)

                                        End If
                                        output = output & strRessep & item2 & strRessep & strResdel
                                    End If


                                End If
                        Next

                        ' This is the same separator replacement done on the header, so data lines
                        ' and header use one separator.
                        output = Replace(output, str1stsep, strRessep, 1, -1, CompareMethod.Binary)
                        output = Replace(output, str2ndsep, strRessep, 1, -1, CompareMethod.Binary)
                            sw.WriteLine(output)
                            ProgressBar1.Increment(1)
                            output = ""
                        End If
                Next
            Next
            ' Set only when both loops finish. Validation exits and caught exceptions leave
            ' boolcomplete as it was.
            boolcomplete = True
        Catch ex As IndexOutOfRangeException
            ' Raised, for example, when a chosen column index is beyond the width of the loaded
            ' table.
            MessageBox.Show("Enter the correct file to the corresponding list and click the appropriate button!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As System.ArgumentNullException
            MessageBox.Show("Browse for files and add to Merge File List!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As System.ArrayTypeMismatchException
            MessageBox.Show("Invalid data entered!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As System.InvalidCastException
            MessageBox.Show("An attempt was made to convert from one data type to another!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Catches anything not listed above, including ArgumentException from an empty watcher
            ' path or a negative Mid length, and shows the runtime's message.
            MessageBox.Show(ex.Message())
        Finally
            ' Runs on every exit from the Try, so the output file is closed and watcher messages
            ' stop once the merge ends.
            If sw IsNot Nothing Then
                sw.Close()
            End If
            If watchmerge IsNot Nothing Then watchmerge.EnableRaisingEvents = False
        End Try
    End Sub
    ''' <summary>
    ''' Shown for both Changed and Created events of watchmerge. The method is Shared and touches no
    ''' form state.
    ''' </summary>
    Private Shared Sub OnCreate(ByVal source As Object, ByVal e As FileSystemEventArgs)
        MessageBox.Show("The file '" & e.Name & "' has been created" & vbCrLf)
    End Sub

    ''' <summary>
    ''' This has the same message as OnCreate, and Button12_Click does not attach it.
    ''' </summary>
    Private Shared Sub OnCreate1(ByVal source As Object, ByVal e As FileSystemEventArgs)
        MessageBox.Show("The file '" & e.Name & "' has been created" & vbCrLf)
    End Sub

    Private Shared Sub OnCreate2(ByVal source As Object, ByVal e As FileSystemEventArgs)
        MessageBox.Show("The file '" & e.Name & "' has been created" & vbCrLf)
    End Sub


    ''' <summary>
    ''' For a rename, e.Name is the new name of the file.
    ''' </summary>
    Public Sub Onrename(ByVal source As Object, ByVal e As RenamedEventArgs)
        MessageBox.Show("The file '" & e.Name & "' has been renamed to" & vbCrLf)
    End Sub
    ''' <summary>
    ''' Records up to two client fields in sarray(0) and sarray(1), or clears one when the selected
    ''' list item is wrapped in asterisks and its name matches a stored field. Which branch runs
    ''' depends on which of the two slots is already filled.
    ''' </summary>
    Private Sub btncomp1_Click(ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles btncomp1.Click
        ' this algorithm only caters to one item click, check clear and click another item; let the client know they must uncheck a box to add another

        Dim y As String
        Dim z As String
        ' These locals hide the class field y inside this handler.
        y = sarray(0)
        z = sarray(1)
        Dim cntpos As Long
        Dim result1 As String
        Dim compitem As String
        compitem = chklstbox1.SelectedItem
        ' In VB a Nothing string compares equal to "", so a slot cleared by Array.Clear counts as
        ' empty in these tests.
        If y <> "" Then
            cntpos = InStr(y, ",")
            result1 = Microsoft.VisualBasic.Left(y, cntpos - 1)
        End If
        Dim cntpos1 As Long
        Dim result3 As String
        If z <> "" Then
            cntpos1 = InStr(z, ",")
            result3 = Microsoft.VisualBasic.Left(z, cntpos1 - 1)
        End If
        indexitems = getcomparisonindices(indexitems)
        If chklstbox1.SelectedIndex <> -1 Then
            If InStr(indexitems, "FirstFile") <> 0 Then

                If z <> "" And y <> "" Then
                    ' A marked item such as "*Start*" loses its last character, then its first
                    ' asterisk, giving "Start". It is then compared with the names stored before
                    ' the comma in each slot.
                    If InStr(compitem, "*") = 1 And InStrRev(compitem, "*") = Len(compitem) Then
                        compitem = Microsoft.VisualBasic.Left(compitem, Len(compitem) - 1)
                        compitem = Replace(compitem, "*", "", 1, 1, CompareMethod.Binary)

                        ' holdindex1 is set before changeitem is called, and the slot is cleared
                        ' only after changeitem returns.
                        If compitem = result1 Then
                            holdindex1 = 0
                            changeitem()
                            Call Array.Clear(sarray, holdindex1, 1)
                        End If
                        If compitem = result3 Then
                            holdindex2 = 1
                            changeitem()
                            Call Array.Clear(sarray, holdindex2, 1)

                        End If

                    Else
                        ' Both slots are full and the item is not marked, so nothing is stored.
                        MessageBox.Show("Maximum number of values are entered!" & vbCrLf & "Please deselect previous selections before adding new selections.", "Validate", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If
                ElseIf y = "" And z <> "" Then
                    If InStr(compitem, "*") = 1 And InStrRev(compitem, "*") = Len(compitem) Then
                        compitem = Microsoft.VisualBasic.Left(compitem, Len(compitem) - 1)
                        compitem = Replace(compitem, "*", "", 1, 1, CompareMethod.Binary)
                        If compitem = result3 Then
                            holdindex2 = 1
                            changeitem()
                            Call Array.Clear(sarray, holdindex2, 1)

                        End If
                    Else
                        ' holdindex1 is assigned only 0 in this file, so this refills slot 0 while
                        ' slot 1 keeps its field.
                        sarray(holdindex1) = indexitems
                        changeitem()
                    End If
                ElseIf y <> "" And z = "" Then
                    If InStr(compitem, "*") = 1 And InStrRev(compitem, "*") = Len(compitem) Then
                        compitem = Microsoft.VisualBasic.Left(compitem, Len(compitem) - 1)
                        compitem = Replace(compitem, "*", "", 1, 1, CompareMethod.Binary)
                        If compitem = result1 Then
                            holdindex1 = 0
                            changeitem()
                            Call Array.Clear(sarray, holdindex1, 1)
                        End If
                    Else
                        sarray(1) = indexitems
                        changeitem()
                    End If
                Else
                    ' With both slots empty, the choice goes into slot x.
                    sarray(x) = indexitems
                    changeitem()

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the export key field selected in chklstbox2, replacing any earlier choice, when the
    ''' index string contains "SecondFile".
    ''' </summary>
    Private Sub btncomp2_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) Handles btncomp2.Click

      

        indexitems1 = getcomparisonindices1(indexitems1)
        If chklstbox2.SelectedIndex <> -1 Then

            If InStr(indexitems1, "SecondFile") <> 0 Then

                ' sarray1 has only index 0, which makecompstring reads.
                sarray1(y) = indexitems1
                changeitem1()


            End If

        End If


    End Sub
    ''' <summary>
    ''' Both buttons use ToolTip1 with the same hint.
    ''' </summary>
    Private Sub btncomp1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
   Handles btncomp1.MouseMove

        Me.ToolTip1.SetToolTip(btncomp1, "Select Common Field to Merge By")

    End Sub
    Private Sub btncomp2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
  Handles btncomp2.MouseMove

        Me.ToolTip1.SetToolTip(btncomp2, "Select Common Field to Merge By")

    End Sub

    ''' <summary>
    ''' ToolTip2 shows the full item text only when it is wider than the list. An empty string
    ''' clears the tip, and the Graphics object is disposed on each move.
    ''' </summary>
    Private Sub chklstbox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
  Handles chklstbox1.MouseMove

        ' Show the full text of the item under the cursor when it is too wide
        Dim indx As Integer
        Dim pnt As New System.Drawing.Point(e.X, e.Y)

        indx = chklstbox1.IndexFromPoint(pnt)
        If indx > -1 Then
            Dim str As String = chklstbox1.Items.Item(indx).ToString
            Dim colorg As System.Drawing.Graphics
            Dim sizest As System.Drawing.SizeF

            colorg = chklstbox1.CreateGraphics
            sizest = colorg.MeasureString(str, chklstbox1.Font)

            If sizest.Width > chklstbox1.ClientRectangle.Width Then
                Me.ToolTip2.SetToolTip(chklstbox1, str)
            Else
                Me.ToolTip2.SetToolTip(chklstbox1, "")
            End If
            colorg.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' This is the same width test as chklstbox1, using ToolTip3.
    ''' </summary>
    Private Sub chklstbox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles chklstbox2.MouseMove

        ' Show the full text of the item under the cursor when it is too wide
        Dim indx As Integer
        Dim pnt As New System.Drawing.Point(e.X, e.Y)

        indx = chklstbox2.IndexFromPoint(pnt)
        If indx > -1 Then
            Dim str As String = chklstbox2.Items.Item(indx).ToString
            Dim colorg As System.Drawing.Graphics
            Dim sizest As System.Drawing.SizeF

            colorg = chklstbox2.CreateGraphics
            sizest = colorg.MeasureString(str, chklstbox2.Font)

            If sizest.Width > chklstbox2.ClientRectangle.Width Then
                Me.ToolTip3.SetToolTip(chklstbox2, str)
            Else
                Me.ToolTip3.SetToolTip(chklstbox2, "")
            End If
            colorg.Dispose()
        End If
    End Sub
    
    ''' <summary>
    ''' Checking an item does nothing here; btncomp1_Click reads SelectedItem instead.
    ''' </summary>
    Private Sub chklstbox1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklstbox1.ItemCheck

    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
 
        
    End Sub
    ''' <summary>
    ''' Asks before closing, with No as the default button. Choosing No only returns focus to the
    ''' form.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button14.Click
        If MessageBox.Show("Are you sure you want to Exit?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
   MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Close()
        Else
            Me.Focus()
        End If

    End Sub
End Class
