' Joins two loaded files into a new delimited file. The header comes from the field entries that
' newBuildstring returns, and each data row puts row i of the_array1 beside row j of the_array2 by
' position, taking the columns those entries name. Form load fills six character-code combos, and
' their handlers mirror each chosen code as a character in a text box. Before that, Crypto runs a
' licence sequence that can end the program. changeitem and changeitem1 toggle asterisks around
' the selected checklist item and keep its check state. Option Strict Off is relied on throughout,
' for example for Chr of combo text and for indexing arrays with string column keys.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data.OleDb

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form1_Load calls Crypto() with no arguments, so that call binds to the parameterless Sub
    ''' Crypto further down, not to this nine-argument external declaration.
    ''' </summary>
    Declare Function Crypto Lib "cryp2007.dll" (ByVal re As Short, ByVal rn As Short, ByVal da As Short, ByVal us As Short, ByVal ne As Short, ByVal sc As Short, ByVal cf As String, ByVal ci As String, ByVal df As Short) As Short


    ''' <summary>
    ''' These text boxes show, as a character, the codes picked in the first and second file
    ''' qualifier and delimiter combos.
    ''' </summary>
    Friend WithEvents txtqualifier As System.Windows.Forms.TextBox
    Friend WithEvents txtdelim As System.Windows.Forms.TextBox
    Friend WithEvents txtqual2 As System.Windows.Forms.TextBox
    Friend WithEvents txtdelimiter2 As System.Windows.Forms.TextBox

    ' Button to start the Join process
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim newfilename As String
        Dim sw As StreamWriter
        Dim index As Integer
        Dim a As Integer
        Dim arearray() As String
        Dim i As Long
        Dim j As Long
        Dim forval As String
        Dim forvalue As String
        Dim forvalue1 As String
        Dim forvalue2 As String
        Dim forvalue3 As String
        Dim exarray As String
        Dim booltest As Boolean
        Dim pos As Long
        Dim pos1 As Long
        Dim innernewfile As String
        Dim newoutfilepath As String
        Dim lastitemno As String


        ' The output name and the watched folder both come from the second-file combo.
        newfilename = cbosecondfile.Text

        ' For "C:\data\b.csv" index is 8, so newfilename is "b.csv" and newoutfilepath is "C:\data";
        ' text without a directory separator, such as an empty box, gives an empty folder.
        index = InStrRev(newfilename, Path.DirectorySeparatorChar)
        newfilename = Microsoft.VisualBasic.Right(newfilename, Len(newfilename) - index)

        innernewfile = cbosecondfile.Text
        ' Math.Max keeps the length at zero when no separator was found, because Left rejects a
        ' negative length.
        newoutfilepath = Microsoft.VisualBasic.Left(innernewfile, Math.Max(index - 1, 0))


        Try


            ' The maximum matches the j loop below, which writes one data row per step from 1 to
            ' UBound(the_array2, 1).
            ProgressBar1.Maximum = UBound(the_array2, 1)
            ProgressBar1.Minimum = 0

            ' The bar starts from 0 on every join.
            ProgressBar1.Value = 0


            ' The relative path puts "JOIN" plus the file name in the current working directory,
            ' not in newoutfilepath, and overwrites any earlier result.
            sw = New StreamWriter("JOIN" & newfilename, False, Encoding.Default)



            ' The watcher sends Changed and Created events in the second file's folder to
            ' OnCreate1, and the Finally block switches it off again.
            watchmerge = New FileSystemWatcher
            watchmerge.Path = newoutfilepath
            watchmerge.NotifyFilter = (NotifyFilters.DirectoryName)
            watchmerge.NotifyFilter = watchmerge.NotifyFilter Or NotifyFilters.FileName
            watchmerge.NotifyFilter = watchmerge.NotifyFilter Or NotifyFilters.Attributes

            AddHandler watchmerge.Changed, AddressOf OnCreate1
            AddHandler watchmerge.Created, AddressOf OnCreate1
            watchmerge.EnableRaisingEvents = True

            ' The stream is already open at this point, so an Exit Sub here still runs Finally,
            ' which closes an empty JOIN file.
            If cboResultdelimiter.Text = "" Then
                MsgBox("Please enter a Delimiter for the new file!", MsgBoxStyle.Exclamation, "Validate")
                Exit Sub
            End If

            If cboResultseparator.Text = "" Then

                ' Button2 makes No the default answer, so pressing Enter cancels the join.
                If MessageBox.Show("Are you sure you want to continue without a Separator?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
                     Windows.Forms.DialogResult.Yes Then
                    cboResultseparator.Text = ""

                Else


                    Exit Sub
                End If
            End If


            ' The combo holds a character code such as "034", and Chr turns it into the qualifier
            ' character. Non-numeric text makes the conversion throw, and that is reported by the
            ' InvalidCastException handler.
            If cboResultseparator.Text = "" Then
                strRessep = ""
            Else : strRessep = Chr(cboResultseparator.Text)
            End If

            strResdel = Chr(cboResultdelimiter.Text)
            ' Each entry is read as name, double space, column key, triple space, then a source
            ' label. For "Name  3   Field Data File", pos is 5 and pos1 is 8, so the header gets
            ' "Name" and the column key is "3".
            arearray = newBuildstring()
            output = ""


            ' The header row wraps each field name in the result qualifier and puts the result
            ' delimiter between fields but not after the last one.
            For a = 0 To arearray.GetUpperBound(0)

                i = 0
                j = 0
                forvalue3 = arearray(a)
                pos = InStr(forvalue3, "  ")
                pos1 = InStr(forvalue3, "   ")
                forvalue2 = Microsoft.VisualBasic.Left(forvalue3, pos - 1)
                If a = arearray.GetUpperBound(0) Then
                    output = output & strRessep & forvalue2 & strRessep
                Else
                    output = output & strRessep & forvalue2 & strRessep & strResdel
                End If
            Next

            ' Any input qualifiers left in the header are swapped for the result qualifier, and
            ' they are removed when no separator was chosen.
            output = Replace(output, str1stsep, strRessep)
            output = Replace(output, str2ndsep, strRessep)
            sw.WriteLine(output)

            output = ""
            ' i walks the_array1 in step with j, so rows are paired by position with no key
            ' matching. the_array1 needs at least as many rows as the_array2, or the
            ' IndexOutOfRangeException handler fires.
            i = 1

            For j = 1 To UBound(the_array2, 1)

                ' Only the final row is tested. If its first column is empty, as a trailing blank
                ' line would leave it, the row is not written.
                If j = UBound(the_array2, 1) Then

                    lastitemno = the_array2(j, 0)
                    If lastitemno = "" Then

                        Exit For
                    End If

                End If

                For a = 0 To arearray.GetUpperBound(0)

                    forvalue3 = arearray(a)
                    booltest = False
                    pos = InStr(forvalue3, "  ")
                    pos1 = InStr(forvalue3, "   ")
                    ' forval is text such as "3". Late binding converts it to the column index
                    ' used in the_array1 or the_array2.
                    forval = Mid(forvalue3, pos + 2, pos1 - (pos + 2))


                    ' Module1.booltest is the global switch. The local booltest marks only whether
                    ' this field is listed in Module1.entryarray, and such fields get preventrydel
                    ' replaced by newentrydel.
                    If Module1.booltest = True Then
                        For m As Long = 0 To Module1.entryarray.GetUpperBound(0)
                            exarray = Module1.entryarray(m)
                            If exarray = forval Then
                                booltest = True
                                Exit For
                            End If
                        Next
                    End If

                    ' The label picks the source. An entry containing "Field Data File" is tested
                    ' first and reads the_array1 with str1stsep stripped. "Export File" reads
                    ' the_array2 with str2ndsep stripped. An entry with neither label adds nothing
                    ' to the row, not even a delimiter.
                    If InStr(forvalue3, "Field Data File") <> 0 Then

                        ' As in the header, the last field gets no trailing delimiter.
                        If a = arearray.GetUpperBound(0) Then

                            forvalue = the_array1(i, forval)

                            forvalue = Replace(forvalue, str1stsep, "")


                            If (booltest = True) Then
                                forvalue = Replace(forvalue, preventrydel, newentrydel)

                            End If


                            output = output & strRessep & forvalue & strRessep
                        Else

                            forvalue = the_array1(i, forval)
                            forvalue = Replace(forvalue, str1stsep, "")

                            If (booltest = True) Then

                                forvalue = Replace(forvalue, preventrydel, newentrydel)


                            End If

                            output = output & strRessep & forvalue & strRessep & strResdel
                        End If
                    ElseIf InStr(forvalue3, "Export File") <> 0 Then

                        If a = arearray.GetUpperBound(0) Then

                            forvalue1 = the_array2(j, forval)

                            forvalue1 = Replace(forvalue1, str2ndsep, "")


                            If (booltest = True) Then
                                forvalue1 = Replace(forvalue1, preventrydel, newentrydel)

                            End If

                            output = output & strRessep & forvalue1 & strRessep
                        Else

                            forvalue1 = the_array2(j, forval)
                            forvalue1 = Replace(forvalue1, str2ndsep, "")

                            If (booltest = True) Then
                                forvalue1 = Replace(forvalue1, preventrydel, newentrydel)

                            End If

                            output = output & strRessep & forvalue1 & strRessep & strResdel

                        End If


                    End If

                Next

                ' These replacements run over the whole row, so a first-file value that still
                ' holds the second file's qualifier also gets it swapped, and the same holds the
                ' other way round.
                output = Replace(output, str1stsep, strRessep)
                output = Replace(output, str2ndsep, strRessep)
                sw.WriteLine(output)

                ' The bar ends at UBound(the_array2, 1), which equals Maximum, unless the empty
                ' last row stops the loop one step short.
                ProgressBar1.Value += 1

                output = ""


                i = i + 1

            Next

            ' The flag is set only when the row loop ends without an exception, including when it
            ' stops early at an empty last row.
            boolcomplete = True


        Catch er As System.IndexOutOfRangeException
            ' This also fires when a column key is beyond an array's column count or the first
            ' file has fewer rows.
            MessageBox.Show("Enter the correct file to the corresponding list and click the appropriate button!", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch er As System.ArgumentNullException
            MessageBox.Show("Browse for files and add to Merge File List!", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch er As System.ArrayTypeMismatchException
            MessageBox.Show("Invalid data entered!", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


        Catch er As System.InvalidCastException
            MessageBox.Show("An attempt was made to convert from one data type to another!", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch er As Exception
            MessageBox.Show(er.Message)
        Finally

            ' sw stays Nothing if the StreamWriter constructor threw, so this check keeps Finally
            ' from failing.
            If Not sw Is Nothing Then
                sw.Close()
            End If

            If Not watchmerge Is Nothing Then
                watchmerge.EnableRaisingEvents = False
            End If
        End Try

    End Sub

    ' Function to get last row count
    Private Function getrows()
        ' Returns 1 plus the number of blank entries at the end of lines, after CR and LF are
        ' stripped. For {"a","b","",""} r grows to 3 before "b" stops the walk. The walk needs a
        ' non-blank entry to stop at.
        Dim u As Long
        Dim l As String
        Dim r As Long

        r = 1
        u = UBound(lines, 1)
        l = lines(u)
        l = Replace(l, vbCr, "")
        l = Replace(l, vbLf, "")

        Do While l = ""
            r = r + 1
            u = u - 1
            l = lines(u)
            l = Replace(l, vbCr, "")
            l = Replace(l, vbLf, "")
        Loop
        Return r

    End Function

    ' Form Load Event
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b As Integer
        Dim c As Integer
        Dim d As Integer
        Dim f As Integer
        Dim g As String
        Dim h As String
        Dim i As String
        Dim j As String
        Dim k As String
        Dim l As String
        Dim m As Integer
        Dim n As Integer

        ' This is the CRYPTO part. Enables you to put a trial limitation
        ' on the application.
        Try
            Call Crypto()
        Catch er As Exception
            MsgBox(er.ToString, MsgBoxStyle.Critical, "ERROR")
            End
        End Try

        ' The splash dialog is skipped only when GetRuns returns the same value that Crypto passes
        ' as d.
        If GetRuns() <> 14809 Then
            Splash.DefInstance.ShowDialog()
        End If


        ' Each of the six combos gets the codes "001" to "255". Its default text goes through Chr
        ' into the paired box, so "044" shows a comma.
        For b = 1 To 255
            cbofirstseparator.Items.Add(Format(b, "000"))
        Next
        cbofirstseparator.Text = "034"
        g = cbofirstseparator.Text
        txtqualifier.Text = Chr(g).ToString

        For c = 1 To 255
            cbofirstdelimiter.Items.Add(Format(c, "000"))
        Next
        cbofirstdelimiter.Text = "044"
        i = cbofirstdelimiter.Text
        txtdelim.Text = Chr(i).ToString


        For d = 1 To 255
            cbosecondseparator.Items.Add(Format(d, "000"))
        Next
        cbosecondseparator.Text = "034"
        h = cbosecondseparator.Text
        txtqual2.Text = Chr(h).ToString

        For f = 1 To 255
            cboseconddelimiter.Items.Add(Format(f, "000"))
        Next
        cboseconddelimiter.Text = "044"
        j = cboseconddelimiter.Text
        txtdelimiter2.Text = Chr(j).ToString

        For m = 1 To 255
            cboResultseparator.Items.Add(Format(m, "000"))
        Next
        cboResultseparator.Text = "034"
        k = cboResultseparator.Text
        txtresqual.Text = Chr(k).ToString

        For n = 1 To 255
            cboResultdelimiter.Items.Add(Format(n, "000"))
        Next
        cboResultdelimiter.Text = "044"
        l = cboResultdelimiter.Text
        txtresdelim.Text = Chr(l).ToString

    End Sub

    ''' <summary>
    ''' The calls run in a fixed order: settings first (SetGlobals, SetTrialSettings,
    ''' SetModuleMask), then checks (LicenseCheck, IsLicensed, UsersCheck, CheckActivationCode). A
    ''' zero from LicenseCheck or UsersCheck ends the program at once through End.
    ''' </summary>
    Private Sub Crypto()

        ' The numbers you assign to the variables will be your codes to change.
        ' Be sure to record the settings you use below

        Dim b, c, d, e As Short
        Dim f As String

        e = 19562 'Enter any number between 1 to 32000 ...This is the program code
        f = "m7sj" 'Put in here any four characters...This is the serial #
        d = 14809 'Enter any number between 1 to 32000 ... This is the unlock code
        c = 1000 'Enter any number between 1 to 32000 ... This is the Trial limit
        b = 14 'Put in here any number between 1 to 32000 ... This is the control number
        ' 9 = means you will protect the Software and Limit the Trial
        Dim Cryptoreturn As Short
        'Set the globals
        Cryptoreturn = SetGlobals(e, f)
        'set the the variable values next (same as above)

        Cryptoreturn = SetTrialSettings(c, b, 1, d)
        Cryptoreturn = SetModuleMask(9)

        If LicenseCheck(d) = 0 Then
            End
        End If

        ' After this reset and dialog, the flow still goes on to the user and activation checks.
        If IsLicensed(d) = 0 Then
            Cryptoreturn = ResetControlFile()

            Form2.DefInstance.ShowDialog()

        End If

        If UsersCheck() = 0 Then
            End
        End If

        ' A passing activation check leaves the Then branch empty and falls out of the Sub.
        ' Otherwise Form2 is shown up to three times, with a recheck after each.
        If CheckActivationCode(d) = 1 Then

        Else
            Form2.DefInstance.ShowDialog()

            If CheckActivationCode(d) = 1 Then
                Exit Sub
            Else
                MsgBox("You entered a wrong password, two more tries left...", MsgBoxStyle.Critical, "ERROR")

                Form2.DefInstance.ShowDialog()
                If CheckActivationCode(d) = 1 Then
                    Exit Sub
                Else


                    MsgBox("You entered a wrong password, one more try left...", MsgBoxStyle.Critical, "ERROR")

                    Form2.DefInstance.ShowDialog()
                    If CheckActivationCode(d) = 1 Then
                        Exit Sub

                    Else
                        ' After the third failed prompt the control file is reset before the
                        ' program ends.
                        Cryptoreturn = ResetControlFile()

                        End

                    End If
                End If
            End If
        End If

    End Sub
    Private Sub cbofirstseparator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbofirstseparator.SelectedIndexChanged

        ' SelectedIndexChanged fires on a list pick, so the text is one of "001" to "255" and Chr
        ' accepts it. The TextChanged handlers below cover an emptied box.
        Dim w As String

        w = cbofirstseparator.Text
        txtqualifier.Text = Chr(w).ToString

    End Sub
    Private Sub cbofirstdelimiter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbofirstdelimiter.SelectedIndexChanged
        Dim w As String

        w = cbofirstdelimiter.Text
        txtdelim.Text = Chr(w).ToString

    End Sub
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents txtresdelim As System.Windows.Forms.TextBox
    Friend WithEvents txtresqual As System.Windows.Forms.TextBox
    Private Sub cbosecondseparator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbosecondseparator.SelectedIndexChanged
        Dim w As String

        w = cbosecondseparator.Text
        txtqual2.Text = Chr(w).ToString

    End Sub
    Private Sub cboseconddelimiter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboseconddelimiter.SelectedIndexChanged
        Dim w As String

        w = cboseconddelimiter.Text
        txtdelimiter2.Text = Chr(w).ToString

    End Sub

    ''' <summary>
    ''' Empties ListView1 and nothing else.
    ''' </summary>
    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ListView1.Items.Clear()


    End Sub

    Private Sub cboResultseparator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResultseparator.SelectedIndexChanged
        Dim w As String

        w = cboResultseparator.Text
        txtresqual.Text = Chr(w).ToString

    End Sub
    Private Sub cboResultdelimiter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboResultdelimiter.SelectedIndexChanged
        Dim w As String

        w = cboResultdelimiter.Text
        txtresdelim.Text = Chr(w).ToString


    End Sub
    ''' <summary>
    ''' Chr would throw on empty text, so clearing a separator combo just clears its mirror box
    ''' instead. Only the three separator combos have this handler.
    ''' </summary>
    Private Sub cbofirstseparator_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbofirstseparator.TextChanged
        If cbofirstseparator.Text = "" Then
            txtqualifier.Text = ""
        End If

    End Sub
    Private Sub cbosecondseparator_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbosecondseparator.TextChanged
        If cbosecondseparator.Text = "" Then
            txtqual2.Text = ""
        End If

    End Sub
    Private Sub cboResultseparator_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboResultseparator.TextChanged
        If cboResultseparator.Text = "" Then
            txtresqual.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Toggles asterisks on the selected item of chklstbox1. "abc" becomes "*abc*", while any text
    ''' containing an asterisk loses all of its asterisks. An item must be selected, because
    ''' SelectedIndex is used as an index.
    ''' </summary>
    Private Sub changeitem()
        Dim newtext As String
        Dim oldtext As String

        oldtext = chklstbox1.SelectedItem

        If InStr(oldtext, "*") <> 0 Then
            newtext = Replace(oldtext, "*", "")
        Else
            newtext = "*" & oldtext & "*"
        End If

        chklstbox1.BeginUpdate()
        ' The new item goes in below the selected one, so RemoveAt drops the old item whether or not
        ' the list moves its selection. It starts unchecked, so the check state read before the swap
        ' is applied again.
        If chklstbox1.GetItemChecked(chklstbox1.SelectedIndex) Then

            chklstbox1.Items.Insert(chklstbox1.SelectedIndex + 1, newtext)
            chklstbox1.Items.RemoveAt(chklstbox1.SelectedIndex)
            chklstbox1.SelectedItem = newtext
            chklstbox1.SetItemChecked(chklstbox1.SelectedIndex, True)


        Else

            chklstbox1.Items.Insert(chklstbox1.SelectedIndex + 1, newtext)
            chklstbox1.Items.RemoveAt(chklstbox1.SelectedIndex)
            chklstbox1.SelectedItem = newtext

        End If
        chklstbox1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Same toggle as changeitem, applied to chklstbox2. The insert below, remove at the selected
    ''' index, reselect order is kept for the same reason.
    ''' </summary>
    Private Sub changeitem1()
        Dim newtext As String
        Dim oldtext As String

        oldtext = chklstbox2.SelectedItem


        If InStr(oldtext, "*") <> 0 Then
            newtext = Replace(oldtext, "*", "")
        Else
            newtext = "*" & oldtext & "*"
        End If

        chklstbox2.BeginUpdate()
        If chklstbox2.GetItemChecked(chklstbox2.SelectedIndex) Then

            chklstbox2.Items.Insert(chklstbox2.SelectedIndex + 1, newtext)
            chklstbox2.Items.RemoveAt(chklstbox2.SelectedIndex)
            chklstbox2.SelectedItem = newtext
            chklstbox2.SetItemChecked(chklstbox2.SelectedIndex, True)


        Else

            chklstbox2.Items.Insert(chklstbox2.SelectedIndex + 1, newtext)
            chklstbox2.Items.RemoveAt(chklstbox2.SelectedIndex)
            chklstbox2.SelectedItem = newtext

        End If
        chklstbox2.EndUpdate()

    End Sub

    ''' <summary>
    ''' These two handlers have no Handles clause, so nothing in this code connects them to an
    ''' event.
    ''' </summary>
    Private Sub Btnedit_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub Btnedit1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    ''' <summary>
    ''' Focusing the list first makes FocusedItem refer to ListView1. Editing begins only when that
    ''' item is also selected.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ListView1.Focus()

        Dim itm As ListViewItem = ListView1.FocusedItem
        If itm Is Nothing Then

            Exit Sub
        End If

        If itm.Selected Then
            itm.BeginEdit()
        End If

    End Sub
End Class
