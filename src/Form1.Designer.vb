<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.IBut = New Office2007Button.SpecialButton()
        Me.INLabel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Prog = New System.Windows.Forms.ProgressBar()
        Me.WaitToEnd = New System.ComponentModel.BackgroundWorker()
        Me.FrameworkProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ConfigureAll = New System.ComponentModel.BackgroundWorker()
        Me.EndTimer = New System.Windows.Forms.Timer(Me.components)
        Me.WaitAWhile = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IBut
        '
        Me.IBut.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.IBut.BackColor = System.Drawing.Color.Transparent
        Me.IBut.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IBut.Location = New System.Drawing.Point(116, 192)
        Me.IBut.Name = "IBut"
        Me.IBut.PressedButton = False
        Me.IBut.Size = New System.Drawing.Size(160, 55)
        Me.IBut.TabIndex = 0
        Me.IBut.Text = "Install"
        Me.IBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'INLabel
        '
        Me.INLabel.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.INLabel.Location = New System.Drawing.Point(12, 9)
        Me.INLabel.Name = "INLabel"
        Me.INLabel.Size = New System.Drawing.Size(360, 40)
        Me.INLabel.TabIndex = 1
        Me.INLabel.Text = "Welcome to the Installer"
        Me.INLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(126, 54)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(135, 120)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Prog
        '
        Me.Prog.Location = New System.Drawing.Point(16, 207)
        Me.Prog.Name = "Prog"
        Me.Prog.Size = New System.Drawing.Size(356, 23)
        Me.Prog.TabIndex = 3
        Me.Prog.Visible = False
        '
        'WaitToEnd
        '
        '
        'FrameworkProgressTimer
        '
        Me.FrameworkProgressTimer.Interval = 30000
        '
        'ConfigureAll
        '
        '
        'EndTimer
        '
        Me.EndTimer.Interval = 500
        '
        'WaitAWhile
        '
        Me.WaitAWhile.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WaitAWhile.Location = New System.Drawing.Point(17, 235)
        Me.WaitAWhile.Name = "WaitAWhile"
        Me.WaitAWhile.Size = New System.Drawing.Size(355, 23)
        Me.WaitAWhile.TabIndex = 4
        Me.WaitAWhile.Text = "Waiting until .NET 2.0 is installed on your system."
        Me.WaitAWhile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.WaitAWhile.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(388, 267)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.INLabel)
        Me.Controls.Add(Me.IBut)
        Me.Controls.Add(Me.Prog)
        Me.Controls.Add(Me.WaitAWhile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sherpa Bee Installer"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IBut As Office2007Button.SpecialButton
    Friend WithEvents INLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Prog As System.Windows.Forms.ProgressBar
    Friend WithEvents WaitToEnd As System.ComponentModel.BackgroundWorker
    Friend WithEvents FrameworkProgressTimer As System.Windows.Forms.Timer
    Friend WithEvents ConfigureAll As System.ComponentModel.BackgroundWorker
    Friend WithEvents EndTimer As System.Windows.Forms.Timer
    Friend WithEvents WaitAWhile As System.Windows.Forms.Label

End Class
