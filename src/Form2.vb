''' <summary>
''' The activation dialog: the code typed here is handed to the licence library, and the caller
''' then checks it with CheckActivationCode.
''' </summary>
Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Shared m_DefInstance As Form2

    ''' <summary>
    ''' Returns one shared form, building a new one when none exists yet or the previous one was
    ''' disposed, as Close does to a form shown modelessly.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As Form2
        Get
            If m_DefInstance Is Nothing OrElse m_DefInstance.IsDisposed Then
                m_DefInstance = New Form2()
            End If
            Return m_DefInstance
        End Get
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtcode = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "General File Merge: enter your activation code"
        '
        'txtcode
        '
        Me.txtcode.Location = New System.Drawing.Point(16, 40)
        Me.txtcode.Name = "txtcode"
        Me.txtcode.Size = New System.Drawing.Size(272, 20)
        Me.txtcode.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(208, 72)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        '
        'Form2
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(304, 108)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtcode)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activation"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtcode As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim res As Short
        res = SetActivationCode(txtcode.Text)
        ' Clearing matters after ShowDialog: Close then only hides the form, so DefInstance
        ' returns this same form and would show the old code.
        txtcode.Text = ""
        Me.Close()
    End Sub

End Class
