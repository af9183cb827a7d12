<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class password
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(password))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnok = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.XpTextBox1 = New SteepValley.Windows.Forms.XPTextBox()
        Me.ProgressRoller1 = New ProgressRoller.ProgressRoller()
        Me.btnstop = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(147, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Type here the password"
        '
        'btnok
        '
        Me.btnok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnok.Location = New System.Drawing.Point(311, 135)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(68, 35)
        Me.btnok.TabIndex = 2
        Me.btnok.Text = "Ok"
        Me.btnok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnok.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        '
        'XpTextBox1
        '
        Me.XpTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpTextBox1.Location = New System.Drawing.Point(70, 77)
        Me.XpTextBox1.Name = "XpTextBox1"
        Me.XpTextBox1.PasswortChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.XpTextBox1.Size = New System.Drawing.Size(273, 23)
        Me.XpTextBox1.TabIndex = 3
        '
        'ProgressRoller1
        '
        Me.ProgressRoller1.BackColor = System.Drawing.Color.White
        Me.ProgressRoller1.ControlType = ProgressRoller.ProgressRoller.ControlTypeEnum.ProgressBar
        Me.ProgressRoller1.Location = New System.Drawing.Point(102, 135)
        Me.ProgressRoller1.Name = "ProgressRoller1"
        Me.ProgressRoller1.Size = New System.Drawing.Size(174, 30)
        Me.ProgressRoller1.TabIndex = 16
        '
        'btnstop
        '
        Me.btnstop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnstop.Image = CType(resources.GetObject("btnstop.Image"), System.Drawing.Image)
        Me.btnstop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstop.Location = New System.Drawing.Point(311, 135)
        Me.btnstop.Name = "btnstop"
        Me.btnstop.Size = New System.Drawing.Size(68, 35)
        Me.btnstop.TabIndex = 17
        Me.btnstop.Text = "Stop"
        Me.btnstop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnstop.UseVisualStyleBackColor = True
        Me.btnstop.Visible = False
        '
        'password
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(413, 189)
        Me.Controls.Add(Me.btnstop)
        Me.Controls.Add(Me.ProgressRoller1)
        Me.Controls.Add(Me.XpTextBox1)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(419, 215)
        Me.MinimumSize = New System.Drawing.Size(419, 215)
        Me.Name = "password"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please type the password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents XpTextBox1 As SteepValley.Windows.Forms.XPTextBox
    Friend WithEvents ProgressRoller1 As ProgressRoller.ProgressRoller
    Friend WithEvents btnstop As System.Windows.Forms.Button
End Class
