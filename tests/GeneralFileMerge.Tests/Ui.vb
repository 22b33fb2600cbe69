<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 behind its licence check: the form is created and never shown, so Form1_Load
''' (and the check in it) does not run; its controls, private methods and clicks are reached by
''' reflection. Modal dialogs are answered by a timer that ticks inside their modal loop.
''' </summary>
Module Ui

    ' A client data file: a range (Low to High) for each name.
    Public ReadOnly Client As String() = {"""Name"",""Low"",""High"",""City""", """Ann"",""100"",""199"",""Oslo""", """Bob"",""200"",""299"",""Rome"""}

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A Form1 with the codes Form1_Load would set, writing its files into a fresh folder.</summary>
    Function NewForm() As Form1
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gfm-out-" & Guid.NewGuid().ToString("N"))).FullName
        Dim f As New Form1()
        For Each name In {"cbofirstseparator", "cbosecondseparator", "cboResultseparator"}
            Ctl(Of ComboBox)(f, name).Text = "034"
        Next
        For Each name In {"cbofirstdelimiter", "cboseconddelimiter", "cboResultdelimiter"}
            Ctl(Of ComboBox)(f, name).Text = "044"
        Next
        Return f
    End Function

    Function Ctl(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetProperty(name, Flags).GetValue(owner, Nothing), T)
    End Function

    Function CallPrivate(ByVal owner As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return owner.GetType().GetMethod(name, Flags).Invoke(owner, args)
    End Function

    Sub Click(ByVal owner As Object, ByVal name As String)
        Dim c As Object = owner.GetType().GetProperty(name, Flags).GetValue(owner, Nothing)
        c.GetType().GetMethod("OnClick", Flags).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Selects and focuses a row as a click does; Mono counts a selection once the list has its window.</summary>
    Sub SelectRow(ByVal list As ListView, ByVal index As Integer)
        list.Handle.ToInt64()
        list.Items(index).Selected = True
        list.Items(index).Focused = True
    End Sub

    ''' <summary>Writes a data file with CRLF line ends and returns its path.</summary>
    Function DataFile(ByVal ParamArray lines() As String) As String
        Dim p As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gfm-in-" & Guid.NewGuid().ToString("N"))).FullName, "data.csv")
        File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf)
        Return p
    End Function

    ''' <summary>Loads both files as the Browse buttons do after their dialogs.</summary>
    Sub Load(ByVal f As Form1, ByVal first As String, ByVal second As String)
        If first IsNot Nothing Then
            Ctl(Of ComboBox)(f, "cbofirstfile").Text = first
            CallPrivate(f, "fillfirstlistbox", CallPrivate(f, "readfirstfile", first))
        End If
        If second IsNot Nothing Then
            Ctl(Of ComboBox)(f, "cbosecondfile").Text = second
            CallPrivate(f, "fillsecondlistbox", CallPrivate(f, "readsecondfile", second))
        End If
    End Sub

    ''' <summary>
    ''' Runs the action and answers each modal dialog it opens, in turn, with the given results
    ''' (then with Cancel); a dialog that is not a message box is handed to onDialog first.
    ''' Returns the message boxes' texts.
    ''' </summary>
    Function Answer(ByVal action As Action, ByVal onDialog As Action(Of Form), ByVal ParamArray answers() As DialogResult) As List(Of String)
        Dim seen As New List(Of String)
        Dim queue As New Queue(Of DialogResult)(answers)
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dlg As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not dlg.Modal OrElse Not dlg.Visible Then Continue For
                                       Dim text As FieldInfo = dlg.GetType().GetField("msgbox_text", Flags)
                                       If text IsNot Nothing Then
                                           seen.Add(CStr(text.GetValue(dlg)))
                                       ElseIf onDialog IsNot Nothing Then
                                           onDialog(dlg)
                                           If Not dlg.Visible Then Continue For
                                       End If
                                       dlg.DialogResult = If(queue.Count > 0, queue.Dequeue(), DialogResult.Cancel)
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    Function Answer(ByVal action As Action, ByVal ParamArray answers() As DialogResult) As List(Of String)
        Return Answer(action, Nothing, answers)
    End Function

End Module
