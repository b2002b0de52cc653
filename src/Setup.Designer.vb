Partial Class Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents readmetxt As System.Windows.Forms.TextBox
    Friend WithEvents toppanel As System.Windows.Forms.Panel
    Friend WithEvents backcmd As System.Windows.Forms.Button
    Friend WithEvents nextcmd As System.Windows.Forms.Button
    Friend WithEvents cancelcmd As System.Windows.Forms.Button
    Friend WithEvents readmepanel As System.Windows.Forms.Panel
    Friend WithEvents eulatxt As System.Windows.Forms.TextBox
    Friend WithEvents eulapanel As System.Windows.Forms.Panel
    Friend WithEvents finishcmd As System.Windows.Forms.Button
    Friend WithEvents Acceptradio As System.Windows.Forms.RadioButton
    Friend WithEvents DenyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents finalpanel As System.Windows.Forms.Panel
    Friend WithEvents finallabel As System.Windows.Forms.Label
    Friend WithEvents closecmd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.toppanel = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.backcmd = New System.Windows.Forms.Button()
        Me.nextcmd = New System.Windows.Forms.Button()
        Me.cancelcmd = New System.Windows.Forms.Button()
        Me.readmetxt = New System.Windows.Forms.TextBox()
        Me.readmepanel = New System.Windows.Forms.Panel()
        Me.eulapanel = New System.Windows.Forms.Panel()
        Me.DenyRadio = New System.Windows.Forms.RadioButton()
        Me.Acceptradio = New System.Windows.Forms.RadioButton()
        Me.eulatxt = New System.Windows.Forms.TextBox()
        Me.finishcmd = New System.Windows.Forms.Button()
        Me.finalpanel = New System.Windows.Forms.Panel()
        Me.finallabel = New System.Windows.Forms.Label()
        Me.closecmd = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.toppanel.SuspendLayout()
        Me.readmepanel.SuspendLayout()
        Me.eulapanel.SuspendLayout()
        Me.finalpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'toppanel
        '
        Me.toppanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.toppanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.toppanel.Controls.Add(Me.Label2)
        Me.toppanel.Controls.Add(Me.Label1)
        Me.toppanel.Location = New System.Drawing.Point(0, 0)
        Me.toppanel.Name = "toppanel"
        Me.toppanel.Size = New System.Drawing.Size(520, 64)
        Me.toppanel.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 16)
        Me.Label2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Installation"
        '
        'backcmd
        '
        Me.backcmd.Enabled = False
        Me.backcmd.Location = New System.Drawing.Point(232, 312)
        Me.backcmd.Name = "backcmd"
        Me.backcmd.Size = New System.Drawing.Size(80, 23)
        Me.backcmd.TabIndex = 3
        Me.backcmd.Text = "< Back"
        '
        'nextcmd
        '
        Me.nextcmd.Location = New System.Drawing.Point(320, 312)
        Me.nextcmd.Name = "nextcmd"
        Me.nextcmd.Size = New System.Drawing.Size(80, 23)
        Me.nextcmd.TabIndex = 4
        Me.nextcmd.Text = "Next >"
        '
        'cancelcmd
        '
        Me.cancelcmd.Location = New System.Drawing.Point(416, 312)
        Me.cancelcmd.Name = "cancelcmd"
        Me.cancelcmd.Size = New System.Drawing.Size(80, 23)
        Me.cancelcmd.TabIndex = 5
        Me.cancelcmd.Text = "Cancel"
        '
        'readmetxt
        '
        Me.readmetxt.BackColor = System.Drawing.SystemColors.Control
        Me.readmetxt.Location = New System.Drawing.Point(8, 8)
        Me.readmetxt.Multiline = True
        Me.readmetxt.Name = "readmetxt"
        Me.readmetxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.readmetxt.Size = New System.Drawing.Size(496, 184)
        Me.readmetxt.TabIndex = 6
        Me.readmetxt.Text = ""
        '
        'readmepanel
        '
        Me.readmepanel.Controls.Add(Me.readmetxt)
        Me.readmepanel.Location = New System.Drawing.Point(8, 72)
        Me.readmepanel.Name = "readmepanel"
        Me.readmepanel.Size = New System.Drawing.Size(512, 232)
        Me.readmepanel.TabIndex = 7
        '
        'eulapanel
        '
        Me.eulapanel.Controls.Add(Me.DenyRadio)
        Me.eulapanel.Controls.Add(Me.Acceptradio)
        Me.eulapanel.Controls.Add(Me.eulatxt)
        Me.eulapanel.Location = New System.Drawing.Point(8, 72)
        Me.eulapanel.Name = "eulapanel"
        Me.eulapanel.Size = New System.Drawing.Size(512, 232)
        Me.eulapanel.TabIndex = 8
        '
        'DenyRadio
        '
        Me.DenyRadio.Checked = True
        Me.DenyRadio.Location = New System.Drawing.Point(236, 200)
        Me.DenyRadio.Name = "DenyRadio"
        Me.DenyRadio.Size = New System.Drawing.Size(176, 24)
        Me.DenyRadio.TabIndex = 8
        Me.DenyRadio.TabStop = True
        Me.DenyRadio.Text = "Don't Accept License Terms"
        '
        'Acceptradio
        '
        Me.Acceptradio.Location = New System.Drawing.Point(100, 200)
        Me.Acceptradio.Name = "Acceptradio"
        Me.Acceptradio.Size = New System.Drawing.Size(136, 24)
        Me.Acceptradio.TabIndex = 7
        Me.Acceptradio.Text = "Accept License Terms"
        '
        'eulatxt
        '
        Me.eulatxt.BackColor = System.Drawing.SystemColors.Control
        Me.eulatxt.Location = New System.Drawing.Point(8, 8)
        Me.eulatxt.Multiline = True
        Me.eulatxt.Name = "eulatxt"
        Me.eulatxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.eulatxt.Size = New System.Drawing.Size(496, 184)
        Me.eulatxt.TabIndex = 6
        Me.eulatxt.Text = ""
        '
        'finishcmd
        '
        Me.finishcmd.Enabled = False
        Me.finishcmd.Location = New System.Drawing.Point(528, 280)
        Me.finishcmd.Name = "finishcmd"
        Me.finishcmd.Size = New System.Drawing.Size(80, 23)
        Me.finishcmd.TabIndex = 9
        Me.finishcmd.Text = "Finish"
        Me.finishcmd.Visible = False
        '
        'finalpanel
        '
        Me.finalpanel.Controls.Add(Me.finallabel)
        Me.finalpanel.Location = New System.Drawing.Point(8, 72)
        Me.finalpanel.Name = "finalpanel"
        Me.finalpanel.Size = New System.Drawing.Size(512, 224)
        Me.finalpanel.TabIndex = 10
        Me.finalpanel.Visible = False
        '
        'finallabel
        '
        Me.finallabel.Location = New System.Drawing.Point(8, 8)
        Me.finallabel.Name = "finallabel"
        Me.finallabel.Size = New System.Drawing.Size(496, 208)
        Me.finallabel.TabIndex = 0
        '
        'closecmd
        '
        Me.closecmd.Location = New System.Drawing.Point(528, 312)
        Me.closecmd.Name = "closecmd"
        Me.closecmd.Size = New System.Drawing.Size(80, 23)
        Me.closecmd.TabIndex = 11
        Me.closecmd.Text = "Close"
        Me.closecmd.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.ForeColor = System.Drawing.Color.DarkGray
        Me.Label3.Location = New System.Drawing.Point(8, 312)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(205, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Built using PPC Install Builder by Example Software"
        '
        'Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(522, 342)
        Me.Controls.Add(Me.closecmd)
        Me.Controls.Add(Me.finalpanel)
        Me.Controls.Add(Me.finishcmd)
        Me.Controls.Add(Me.readmepanel)
        Me.Controls.Add(Me.cancelcmd)
        Me.Controls.Add(Me.nextcmd)
        Me.Controls.Add(Me.backcmd)
        Me.Controls.Add(Me.toppanel)
        Me.Controls.Add(Me.eulapanel)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup"
        Me.toppanel.ResumeLayout(False)
        Me.readmepanel.ResumeLayout(False)
        Me.eulapanel.ResumeLayout(False)
        Me.finalpanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
