<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class multientry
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(multientry))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboprevmultidel = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbonewmultidel = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtnewval = New System.Windows.Forms.TextBox
        Me.txtprevval = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Previous Delimiter"
        '
        'cboprevmultidel
        '
        Me.cboprevmultidel.Items.AddRange(New Object() {"*****"})
        Me.cboprevmultidel.Location = New System.Drawing.Point(136, 8)
        Me.cboprevmultidel.Name = "cboprevmultidel"
        Me.cboprevmultidel.Size = New System.Drawing.Size(48, 21)
        Me.cboprevmultidel.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "New Delimiter"
        '
        'cbonewmultidel
        '
        Me.cbonewmultidel.Items.AddRange(New Object() {"*****"})
        Me.cbonewmultidel.Location = New System.Drawing.Point(136, 40)
        Me.cbonewmultidel.Name = "cbonewmultidel"
        Me.cbonewmultidel.Size = New System.Drawing.Size(48, 21)
        Me.cbonewmultidel.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtnewval)
        Me.Panel1.Controls.Add(Me.txtprevval)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cboprevmultidel)
        Me.Panel1.Controls.Add(Me.cbonewmultidel)
        Me.Panel1.Location = New System.Drawing.Point(16, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 72)
        Me.Panel1.TabIndex = 4
        '
        'txtnewval
        '
        Me.txtnewval.Location = New System.Drawing.Point(104, 40)
        Me.txtnewval.Name = "txtnewval"
        Me.txtnewval.Size = New System.Drawing.Size(24, 20)
        Me.txtnewval.TabIndex = 5
        Me.txtnewval.Text = ""
        '
        'txtprevval
        '
        Me.txtprevval.Location = New System.Drawing.Point(104, 8)
        Me.txtprevval.Name = "txtprevval"
        Me.txtprevval.Size = New System.Drawing.Size(24, 20)
        Me.txtprevval.TabIndex = 4
        Me.txtprevval.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Change original Multientry delimiter"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(24, 104)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Ok"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(120, 104)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Cancel"
        '
        'multientry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(224, 138)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "multientry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multientry"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cboprevmultidel As System.Windows.Forms.ComboBox
    Friend WithEvents cbonewmultidel As System.Windows.Forms.ComboBox
    Friend WithEvents txtnewval As System.Windows.Forms.TextBox
    Friend WithEvents txtprevval As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
