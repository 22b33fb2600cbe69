<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbofirstseparator = New System.Windows.Forms.ComboBox
        Me.txtqualifier = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbofirstdelimiter = New System.Windows.Forms.ComboBox
        Me.txtdelim = New System.Windows.Forms.TextBox
        Me.cbofirstfile = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.chklstbox1 = New System.Windows.Forms.CheckedListBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.btncomp1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbosecondseparator = New System.Windows.Forms.ComboBox
        Me.txtqual2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboseconddelimiter = New System.Windows.Forms.ComboBox
        Me.txtdelimiter2 = New System.Windows.Forms.TextBox
        Me.cbosecondfile = New System.Windows.Forms.ComboBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.chklstbox2 = New System.Windows.Forms.CheckedListBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.btncomp2 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboResultseparator = New System.Windows.Forms.ComboBox
        Me.txtresqual = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboResultdelimiter = New System.Windows.Forms.ComboBox
        Me.txtresdelim = New System.Windows.Forms.TextBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem3, Me.MenuItem6, Me.MenuItem7})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        Me.MenuItem1.Text = "&File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "E&xit"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem5})
        Me.MenuItem3.Text = "&Help"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "&Help"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "&About"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "&Transfer Licence"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem8, Me.MenuItem9, Me.MenuItem10})
        Me.MenuItem7.Text = "T&utorials"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 0
        Me.MenuItem8.Text = "&Create Files"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "&Merge Files"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "&Join Files"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbofirstseparator)
        Me.GroupBox1.Controls.Add(Me.txtqualifier)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbofirstdelimiter)
        Me.GroupBox1.Controls.Add(Me.txtdelim)
        Me.GroupBox1.Controls.Add(Me.cbofirstfile)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.chklstbox1)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button19)
        Me.GroupBox1.Controls.Add(Me.btncomp1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 300)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "Client Data File"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cbosecondseparator)
        Me.GroupBox2.Controls.Add(Me.txtqual2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboseconddelimiter)
        Me.GroupBox2.Controls.Add(Me.txtdelimiter2)
        Me.GroupBox2.Controls.Add(Me.cbosecondfile)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.chklstbox2)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button20)
        Me.GroupBox2.Controls.Add(Me.btncomp2)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Location = New System.Drawing.Point(412, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(396, 300)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "Export File"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Separator"
        '
        'cbofirstseparator
        '
        Me.cbofirstseparator.Location = New System.Drawing.Point(72, 18)
        Me.cbofirstseparator.Name = "cbofirstseparator"
        Me.cbofirstseparator.Size = New System.Drawing.Size(56, 21)
        Me.cbofirstseparator.TabIndex = 1
        '
        'txtqualifier
        '
        Me.txtqualifier.ReadOnly = True
        Me.txtqualifier.Location = New System.Drawing.Point(132, 18)
        Me.txtqualifier.Name = "txtqualifier"
        Me.txtqualifier.Size = New System.Drawing.Size(24, 20)
        Me.txtqualifier.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(168, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Delimiter"
        '
        'cbofirstdelimiter
        '
        Me.cbofirstdelimiter.Location = New System.Drawing.Point(228, 18)
        Me.cbofirstdelimiter.Name = "cbofirstdelimiter"
        Me.cbofirstdelimiter.Size = New System.Drawing.Size(56, 21)
        Me.cbofirstdelimiter.TabIndex = 4
        '
        'txtdelim
        '
        Me.txtdelim.ReadOnly = True
        Me.txtdelim.Location = New System.Drawing.Point(288, 18)
        Me.txtdelim.Name = "txtdelim"
        Me.txtdelim.Size = New System.Drawing.Size(24, 20)
        Me.txtdelim.TabIndex = 5
        '
        'cbofirstfile
        '
        Me.cbofirstfile.Location = New System.Drawing.Point(8, 48)
        Me.cbofirstfile.Name = "cbofirstfile"
        Me.cbofirstfile.Size = New System.Drawing.Size(292, 21)
        Me.cbofirstfile.TabIndex = 6
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(308, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Browse..."
        '
        'chklstbox1
        '
        Me.chklstbox1.Location = New System.Drawing.Point(8, 78)
        Me.chklstbox1.Name = "chklstbox1"
        Me.chklstbox1.Size = New System.Drawing.Size(292, 214)
        Me.chklstbox1.TabIndex = 8
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(308, 78)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 23)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "Check All"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(308, 106)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 23)
        Me.Button5.TabIndex = 10
        Me.Button5.Text = "Uncheck All"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(308, 134)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(80, 23)
        Me.Button19.TabIndex = 11
        Me.Button19.Text = "Clear List"
        '
        'btncomp1
        '
        Me.btncomp1.Location = New System.Drawing.Point(308, 176)
        Me.btncomp1.Name = "btncomp1"
        Me.btncomp1.Size = New System.Drawing.Size(80, 23)
        Me.btncomp1.TabIndex = 12
        Me.btncomp1.Text = "Compare"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(308, 218)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 23)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "Add >>"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Separator"
        '
        'cbosecondseparator
        '
        Me.cbosecondseparator.Location = New System.Drawing.Point(72, 18)
        Me.cbosecondseparator.Name = "cbosecondseparator"
        Me.cbosecondseparator.Size = New System.Drawing.Size(56, 21)
        Me.cbosecondseparator.TabIndex = 1
        '
        'txtqual2
        '
        Me.txtqual2.ReadOnly = True
        Me.txtqual2.Location = New System.Drawing.Point(132, 18)
        Me.txtqual2.Name = "txtqual2"
        Me.txtqual2.Size = New System.Drawing.Size(24, 20)
        Me.txtqual2.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Delimiter"
        '
        'cboseconddelimiter
        '
        Me.cboseconddelimiter.Location = New System.Drawing.Point(228, 18)
        Me.cboseconddelimiter.Name = "cboseconddelimiter"
        Me.cboseconddelimiter.Size = New System.Drawing.Size(56, 21)
        Me.cboseconddelimiter.TabIndex = 4
        '
        'txtdelimiter2
        '
        Me.txtdelimiter2.ReadOnly = True
        Me.txtdelimiter2.Location = New System.Drawing.Point(288, 18)
        Me.txtdelimiter2.Name = "txtdelimiter2"
        Me.txtdelimiter2.Size = New System.Drawing.Size(24, 20)
        Me.txtdelimiter2.TabIndex = 5
        '
        'cbosecondfile
        '
        Me.cbosecondfile.Location = New System.Drawing.Point(8, 48)
        Me.cbosecondfile.Name = "cbosecondfile"
        Me.cbosecondfile.Size = New System.Drawing.Size(292, 21)
        Me.cbosecondfile.TabIndex = 6
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(308, 47)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Browse..."
        '
        'chklstbox2
        '
        Me.chklstbox2.Location = New System.Drawing.Point(8, 78)
        Me.chklstbox2.Name = "chklstbox2"
        Me.chklstbox2.Size = New System.Drawing.Size(292, 214)
        Me.chklstbox2.TabIndex = 8
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(308, 78)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 23)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "Check All"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(308, 106)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 23)
        Me.Button7.TabIndex = 10
        Me.Button7.Text = "Uncheck All"
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(308, 134)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(80, 23)
        Me.Button20.TabIndex = 11
        Me.Button20.Text = "Clear List"
        '
        'btncomp2
        '
        Me.btncomp2.Location = New System.Drawing.Point(308, 176)
        Me.btncomp2.Name = "btncomp2"
        Me.btncomp2.Size = New System.Drawing.Size(80, 23)
        Me.btncomp2.TabIndex = 12
        Me.btncomp2.Text = "Compare"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(308, 218)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 23)
        Me.Button8.TabIndex = 13
        Me.Button8.Text = "Add >>"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListView1)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Controls.Add(Me.Button18)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 314)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(540, 238)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.Text = "Merge File List"
        '
        'ListView1
        '
        Me.ListView1.Columns.Add("Field", 170, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("File", 150, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView1.Columns.Add("Column", 80, System.Windows.Forms.HorizontalAlignment.Left)
        Me.ListView1.HideSelection = False
        Me.ListView1.LabelEdit = True
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Location = New System.Drawing.Point(8, 18)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(436, 212)
        Me.ListView1.TabIndex = 0
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(452, 18)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(80, 23)
        Me.Button10.TabIndex = 1
        Me.Button10.Text = "Move Up"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(452, 46)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 23)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = "Move Down"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(452, 74)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(80, 23)
        Me.Button16.TabIndex = 3
        Me.Button16.Text = "Rename"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(452, 102)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(80, 23)
        Me.Button18.TabIndex = 4
        Me.Button18.Text = "Multi-entry"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(452, 130)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 23)
        Me.Button9.TabIndex = 5
        Me.Button9.Text = "Remove"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(452, 158)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(80, 23)
        Me.Button13.TabIndex = 6
        Me.Button13.Text = "Clear List"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.cboResultseparator)
        Me.GroupBox6.Controls.Add(Me.txtresqual)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.cboResultdelimiter)
        Me.GroupBox6.Controls.Add(Me.txtresdelim)
        Me.GroupBox6.Controls.Add(Me.Button12)
        Me.GroupBox6.Controls.Add(Me.Button15)
        Me.GroupBox6.Controls.Add(Me.Button17)
        Me.GroupBox6.Controls.Add(Me.Button14)
        Me.GroupBox6.Controls.Add(Me.ProgressBar1)
        Me.GroupBox6.Location = New System.Drawing.Point(556, 314)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(252, 238)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.Text = "New File"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Separator"
        '
        'cboResultseparator
        '
        Me.cboResultseparator.Location = New System.Drawing.Point(72, 18)
        Me.cboResultseparator.Name = "cboResultseparator"
        Me.cboResultseparator.Size = New System.Drawing.Size(56, 21)
        Me.cboResultseparator.TabIndex = 1
        '
        'txtresqual
        '
        Me.txtresqual.ReadOnly = True
        Me.txtresqual.Location = New System.Drawing.Point(132, 18)
        Me.txtresqual.Name = "txtresqual"
        Me.txtresqual.Size = New System.Drawing.Size(24, 20)
        Me.txtresqual.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Delimiter"
        '
        'cboResultdelimiter
        '
        Me.cboResultdelimiter.Location = New System.Drawing.Point(72, 46)
        Me.cboResultdelimiter.Name = "cboResultdelimiter"
        Me.cboResultdelimiter.Size = New System.Drawing.Size(56, 21)
        Me.cboResultdelimiter.TabIndex = 4
        '
        'txtresdelim
        '
        Me.txtresdelim.ReadOnly = True
        Me.txtresdelim.Location = New System.Drawing.Point(132, 46)
        Me.txtresdelim.Name = "txtresdelim"
        Me.txtresdelim.Size = New System.Drawing.Size(24, 20)
        Me.txtresdelim.TabIndex = 5
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(8, 84)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(112, 28)
        Me.Button12.TabIndex = 6
        Me.Button12.Text = "Merge"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(128, 84)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(112, 28)
        Me.Button15.TabIndex = 7
        Me.Button15.Text = "Join"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(8, 120)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(112, 28)
        Me.Button17.TabIndex = 8
        Me.Button17.Text = "Create File"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(128, 120)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(112, 28)
        Me.Button14.TabIndex = 9
        Me.Button14.Text = "Exit"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 160)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(232, 20)
        Me.ProgressBar1.TabIndex = 10
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(816, 560)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General File Merge"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button

End Class
