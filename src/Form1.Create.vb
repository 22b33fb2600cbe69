' Builds a new delimited text file from data already loaded into shared arrays, and hosts the
' form's menu, help, licensing and tutorial handlers. Button17 reads the chosen fields from
' newBuildstring and writes a header line of field names. It then writes one line per record from
' the_array1 or the_array2, depending on whether the first selection mentions "Field Data File".
' Button18 must run first when multi-entry fields are to be rewritten, because it sets
' preventrydel and newentrydel. Button17 applies those to fields listed in entryarray while
' booltest is set.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Upper bound of whichever array is being written; Button17 sets it and uses it as both the
    ''' progress bar maximum and the row loop limit.
    ''' </summary>
    Public arrayEnd As Long
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider


    ''' <summary>
    ''' Writes the output file line by line: a header built from field names, then each record's
    ''' values in selection order, each wrapped in the chosen separator and joined by the chosen
    ''' delimiter.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        Dim sw As System.IO.StreamWriter = Nothing
        Dim holder As String
        Dim holder1 As String
        Dim holder2 As String
        Dim fieldvalue As String
        Dim row1 As Long
        Dim entryfirstprint As Boolean
        Dim row2 As Long
        Dim delimiter2ndSecond As Long
        Dim delimiter2ndFirst As Long
        Dim comboresult As String
        Dim lngPos As Integer
        Dim strfirstnewpath As String
        Dim strtmp As String
        Dim m As Integer
        Dim entryno As Long
        Dim entryitem As String

        ' The second file box wins when both are filled; its name, prefixed with "new", becomes
        ' the output file name.
        If cbosecondfile.Text = "" Then
            comboresult = cbofirstfile.Text
        Else
            comboresult = cbosecondfile.Text
        End If

        strtmp = comboresult

        ' For "C:\data\a.txt", lngPos is 8, the name is "a.txt" and the folder is "C:\data". Text with
        ' no directory separator, such as two empty boxes, gives an empty folder.
        lngPos = InStrRev(comboresult, Path.DirectorySeparatorChar)
        comboresult = Microsoft.VisualBasic.Right(comboresult, Len(comboresult) - lngPos)
        strfirstnewpath = Microsoft.VisualBasic.Left(strtmp, Math.Max(lngPos - 1, 0))

        Try

            ' Each selection is read as a display name, two spaces, a column key, then three
            ' spaces; for "Name  3   x" the name is "Name" and the key is "3".
            Dim selections() As String = newBuildstring()

            holder = selections(0)
            ' InStr returns a position, and any nonzero position counts as True, so a match
            ' anywhere in the first selection chooses the_array1.
            If InStr(holder, "Field Data File") Then
                arrayEnd = UBound(the_array1)

            Else
                arrayEnd = UBound(the_array2)
            End If

            ProgressBar1.Maximum = arrayEnd
            ProgressBar1.Minimum = 0
            ' The bar starts from 0, so Value += 1 below reaches Maximum on the last row.
            ProgressBar1.Value = 0

            ' The path has no folder, so the file lands in the current working directory; False
            ' truncates any existing file, and Encoding.Default writes in the system ANSI code
            ' page.
            sw = New System.IO.StreamWriter("new" + comboresult, False, System.Text.Encoding.Default)

            ' A fresh watcher is created on each click for the source file's folder, and the
            ' Finally block turns its events off once writing ends or fails.
            watchmerge = New System.IO.FileSystemWatcher()
            watchmerge.Path = strfirstnewpath
            watchmerge.NotifyFilter = System.IO.NotifyFilters.DirectoryName
            watchmerge.NotifyFilter = watchmerge.NotifyFilter Or System.IO.NotifyFilters.FileName
            watchmerge.NotifyFilter = watchmerge.NotifyFilter Or System.IO.NotifyFilters.Attributes
            AddHandler watchmerge.Changed, AddressOf OnCreate2
            AddHandler watchmerge.Created, AddressOf OnCreate2

            AddHandler watchmerge.Renamed, AddressOf Onrename
            watchmerge.EnableRaisingEvents = True


            ' These checks run after the output file is opened, so leaving here still leaves an
            ' empty output file; Exit Sub inside Try still runs Finally.
            If cboResultdelimiter.Text = "" Then
                MsgBox("Please enter a Delimiter for the new file!", vbOKOnly + vbExclamation, "Validate")
                Exit Sub
            End If

            If cboResultseparator.Text = "" Then
                If MessageBox.Show("Are you sure you want to continue without a Separator?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    cboResultseparator.Text = ""

                Else
                    Exit Sub
                End If
            End If

            If cboResultseparator.Text = "" Then
                strRessep = ""

            Else
                ' The box holds a character code, not the character: "34" gives a double quote.
                ' Non-numeric text raises InvalidCastException, which the matching Catch reports.
                strRessep = Chr(cboResultseparator.Text)
            End If

            strResdel = Chr(cboResultdelimiter.Text)

            ' The header puts the separator around each name and the delimiter between names, but
            ' not after the last one. With names A and B, separator " and delimiter , the line is
            ' "A","B".
            output = ""
            For m = 0 To selections.GetUpperBound(0)
                row1 = 0
                row2 = 0
                holder = selections(m)

                ' Both searches find the first match, so a name containing two spaces would be cut
                ' short there. A selection with no double space passes -1 to Left, whose
                ' ArgumentException reaches the final Catch.
                delimiter2ndFirst = InStr(holder, "  ")
                delimiter2ndSecond = InStr(holder, "   ")

                holder2 = Microsoft.VisualBasic.Left(holder, delimiter2ndFirst - 1)
                If m = selections.GetUpperBound(0) Then
                    output = output & strRessep & holder2 & strRessep
                Else
                    output = output & strRessep & holder2 & strRessep & strResdel
                End If

            Next m

            ' Replace with an empty search string returns the text unchanged, so an unset source
            ' separator has no effect here.
            output = Replace(output, str1stsep, strRessep)
            output = Replace(output, str2ndsep, strRessep)

            sw.WriteLine(output)
            output = ""
            holder = selections(0)
            If InStr(holder, "Field Data File") Then
                arrayEnd = UBound(the_array1)

                ' Row 0 is never written; each of rows 1 to arrayEnd adds one line and one
                ' progress step, so the bar ends exactly at Maximum.
                For row1 = 1 To arrayEnd

                    For m = 0 To selections.GetUpperBound(0)
                        holder = selections(m)
                        entryfirstprint = False
                        delimiter2ndFirst = InStr(holder, "  ")
                        delimiter2ndSecond = InStr(holder, "   ")

                        ' For "Name  3   x", the first double space is at 5 and the triple space
                        ' at 9, so Mid(holder, 7, 2) gives the key "3".
                        holder2 = Mid(holder, delimiter2ndFirst + 2, delimiter2ndSecond - (delimiter2ndFirst + 2))

                        ' With booltest on, the key is looked up linearly in entryarray, and the
                        ' first equal entry marks this field as multi-entry.
                        If booltest = True Then
                            Dim maxentries As Long
                            maxentries = entryarray.GetUpperBound(0)
                            For entryno = 0 To maxentries
                                entryitem = entryarray(entryno)
                                If entryitem = holder2 Then
                                    entryfirstprint = True
                                    Exit For
                                End If
                            Next entryno
                        End If

                        If m = selections.GetUpperBound(0) Then
                            ' The key text is used as the column index, so it must convert to a
                            ' number; a key past the array's width raises
                            ' IndexOutOfRangeException.
                            fieldvalue = the_array1(row1, holder2)
                            fieldvalue = Replace(fieldvalue, str1stsep, "")
                            If entryfirstprint Then
                                ' Only marked fields have their inner delimiter swapped; with ';'
                                ' replaced by '|', "a;b;c" becomes "a|b|c".
                                fieldvalue = Replace(fieldvalue, preventrydel, newentrydel)
                            End If
                            output = output & strRessep & fieldvalue & strRessep
                        Else
                            fieldvalue = the_array1(row1, holder2)
                            fieldvalue = Replace(fieldvalue, str1stsep, "")
                            If entryfirstprint Then
                                fieldvalue = Replace(fieldvalue, preventrydel, newentrydel)
                            End If
                            output = output & strRessep & fieldvalue & strRessep & strResdel

                        End If

                    Next m

                    ' After the values are added, any source separator still present anywhere in
                    ' the line becomes the result separator.
                    output = Replace(output, str1stsep, strRessep)
                    output = Replace(output, str2ndsep, strRessep)

                    sw.WriteLine(output)
                    ProgressBar1.Value += 1
                    output = ""

                Next row1
            Else
                arrayEnd = UBound(the_array2)
                ' The last row is the empty piece after a final line break; a file that does not end
                ' with one has no such row, so its last row is written too.
                If the_array2(arrayEnd, 0) <> "" Then arrayEnd = arrayEnd + 1

                ' With UBound 5 and row 5 empty, rows 1 to 4 are written; if row 5 holds "x",
                ' arrayEnd becomes 6 and rows 1 to 5 are written.
                For row2 = 1 To arrayEnd - 1
                    For m = 0 To selections.GetUpperBound(0)
                        holder = selections(m)
                        entryfirstprint = False
                        delimiter2ndFirst = InStr(holder, "  ")
                        delimiter2ndSecond = InStr(holder, "   ")

                        holder2 = Mid(holder, delimiter2ndFirst + 2, delimiter2ndSecond - (delimiter2ndFirst + 2))
                        If booltest = True Then
                            Dim maxentries As Long
                            maxentries = entryarray.GetUpperBound(0)
                            For entryno = 0 To maxentries
                                entryitem = entryarray(entryno)
                                If entryitem = holder2 Then
                                    entryfirstprint = True
                                    Exit For
                                End If
                            Next entryno
                        End If


                        If m = selections.GetUpperBound(0) Then

                            holder1 = the_array2(row2, holder2)
                            ' In this branch the second file's separator is stripped from each
                            ' value, where the first branch strips the first file's.
                            holder1 = Replace(holder1, str2ndsep, "")
                            If entryfirstprint Then
                                holder1 = Replace(holder1, preventrydel, newentrydel)
                            End If
                            output = output & strRessep & holder1 & strRessep
                        Else
                            holder1 = the_array2(row2, holder2)
                            holder1 = Replace(holder1, str2ndsep, "")
                            If entryfirstprint Then
                                holder1 = Replace(holder1, preventrydel, newentrydel)
                            End If
                            output = output & strRessep & holder1 & strRessep & strResdel
                        End If


                    Next m

                    output = Replace(output, str1stsep, strRessep)
                    output = Replace(output, str2ndsep, strRessep)


                    sw.WriteLine(output)
                    ProgressBar1.Value += 1
                    output = ""


                Next row2

            End If
            ' Only a run that writes every row sets this; a validation exit or any exception
            ' leaves it as it was.
            boolcomplete = True

        Catch indexEx As IndexOutOfRangeException
            ' Raised when a key points past the columns of the chosen array, as when a field list
            ' is matched against the wrong file.
            MessageBox.Show("Enter the correct file to the corresponding list and click the appropriate button!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch nullEx As ArgumentNullException
            MessageBox.Show("Browse for files and add to Merge File List!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch mismatchEx As ArrayTypeMismatchException
            MessageBox.Show("Invalid data entered!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch castEx As InvalidCastException

            MessageBox.Show("An attempt was made to convert from one data type to another!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Closing the writer flushes buffered lines, and this also runs on the early Exit Sub
            ' paths.
            If Not sw Is Nothing Then sw.Close()

            If Not watchmerge Is Nothing Then watchmerge.EnableRaisingEvents = False
        End Try

    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' Records the focused list item in the shared newitem before checking the selection, then
        ' opens the dialog only when something is selected.
        Dim entrydialog As New multientry()
        ListView1.Focus()
        newitem = ListView1.FocusedItem
        If ListView1.SelectedItems.Count > 0 Then

            entrydialog.ShowDialog()
        Else
            MsgBox("Please select a multi-entry field from the Merge File list!")
            Exit Sub
        End If

        ' "*****" means the delimiter is typed as free text; any other choice is a character code
        ' turned into one character by Chr.
        If entrydialog.cboprevmultidel.Text = "*****" Then

            preventrydel = entrydialog.txtprevval.Text

        Else
            preventrydel = Chr(entrydialog.cboprevmultidel.Text)
        End If

        If entrydialog.cbonewmultidel.Text = "*****" Then
            newentrydel = entrydialog.txtnewval.Text
        Else
            newentrydel = Chr(entrydialog.cbonewmultidel.Text)
        End If


    End Sub


    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim objForm As About
        objForm = New About
        objForm.ShowDialog()

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        ' The help file is expected beside the executable, whatever the current directory is.
        HelpProvider1.HelpNamespace = Application.StartupPath & "\Mergemaster1.chm"

        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace)


    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' No is the default button, so pressing Enter keeps the form open.
        If MessageBox.Show("Are you sure you want to Exit?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Me.Close()
        Else
            Me.Focus()
        End If

    End Sub

    Private Sub GroupBox6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox6.Enter

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim res As Short
        ' Runs on every close request; the result is not checked and the close is never cancelled.
        res = UsersUpdate()

    End Sub

    ' licensing program
    Private Sub MenuItem6_Click(ByVal eventsender As System.Object, ByVal EventArgs As System.EventArgs) Handles MenuItem6.Click
        ' End stops the process at once, so Form1_Closing does not run and UsersUpdate is skipped
        ' on this path.
        If SetTransferCode(14809) = 1 Then
            End
        End If

    End Sub

    Private Sub MenuItem6_Popup(ByVal eventsender As System.Object, ByVal EventArgs As System.EventArgs) Handles MenuItem6.Popup
        ' Opening the menu runs the same check as clicking it, so the check happens before any
        ' choice is made.
        MenuItem6_Click(eventsender, EventArgs)
    End Sub


    Private Sub Form1_InputLanguageChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.InputLanguageChangingEventArgs) Handles MyBase.InputLanguageChanging

    End Sub

    Private Sub Form1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub Form1_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BackColorChanged

    End Sub


    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        chklstbox1.Items.Clear()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        chklstbox2.Items.Clear()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub AxShockwaveFlash1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

    End Sub

    Private Sub MenuItem10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim psiOpt As New ProcessStartInfo()
        With psiOpt
            .FileName = IO.Path.Combine(Application.StartupPath, "Join Files Video Tutorial.htm")
            ' Mono's shell does not hand documents to xdg-open, so there the page goes to it directly.
            If Environment.OSVersion.Platform = PlatformID.Unix Then .Arguments = """" & .FileName & """" : .FileName = "xdg-open"
            ' With shell execution, Windows opens the .htm page in the default browser instead of
            ' running it as a program.
            .UseShellExecute = True
        End With
        Dim procVideo As New Process()
        procVideo.StartInfo = psiOpt
        procVideo.Start()
    End Sub

    Private Sub MenuItem8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim psiOpt As New ProcessStartInfo()
        With psiOpt
            .FileName = IO.Path.Combine(Application.StartupPath, "Create Files Video Tutorial.htm")
            If Environment.OSVersion.Platform = PlatformID.Unix Then .Arguments = """" & .FileName & """" : .FileName = "xdg-open"
            .UseShellExecute = True
        End With
        Dim procVideo As New Process()
        procVideo.StartInfo = psiOpt
        procVideo.Start()
    End Sub

    Private Sub MenuItem9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim psiOpt As New ProcessStartInfo()
        With psiOpt
            .FileName = IO.Path.Combine(Application.StartupPath, "Merge Files Video Tutorial.htm")
            If Environment.OSVersion.Platform = PlatformID.Unix Then .Arguments = """" & .FileName & """" : .FileName = "xdg-open"
            .UseShellExecute = True
        End With
        Dim procVideo As New Process()
        procVideo.StartInfo = psiOpt
        procVideo.Start()
    End Sub
End Class
