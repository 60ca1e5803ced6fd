<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Finished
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Finished))
        Me.LogoBox = New System.Windows.Forms.PictureBox
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.BodyLabel = New System.Windows.Forms.Label
        Me.RestartButton = New Office2007Button.SpecialButton
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoBox
        '
        Me.LogoBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.LogoBox.Location = New System.Drawing.Point(27, 12)
        Me.LogoBox.Name = "PictureBox1"
        Me.LogoBox.Size = New System.Drawing.Size(72, 72)
        Me.LogoBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.LogoBox.TabIndex = 0
        Me.LogoBox.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(114, 32)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(228, 30)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "Cool! Operation finished"
        '
        'BodyLabel
        '
        Me.BodyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BodyLabel.Location = New System.Drawing.Point(24, 98)
        Me.BodyLabel.Name = "Label2"
        Me.BodyLabel.Size = New System.Drawing.Size(318, 112)
        Me.BodyLabel.TabIndex = 2
        Me.BodyLabel.Text = "You're all set ! Check the log to see the steps that where taken for installation." & _
            ""
        Me.BodyLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RestartButton
        '
        Me.RestartButton.AdjustImageLocation = New System.Drawing.Point(0, 0)
        Me.RestartButton.BackColor = System.Drawing.Color.Transparent
        Me.RestartButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RestartButton.Location = New System.Drawing.Point(116, 219)
        Me.RestartButton.Name = "SCM"
        Me.RestartButton.PressedButton = False
        Me.RestartButton.Size = New System.Drawing.Size(144, 26)
        Me.RestartButton.TabIndex = 3
        Me.RestartButton.Text = "Shutdown &&Close"
        Me.RestartButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Finished
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(378, 257)
        Me.Controls.Add(Me.RestartButton)
        Me.Controls.Add(Me.BodyLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.LogoBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Finished"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Done"
        Me.TopMost = True
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents BodyLabel As System.Windows.Forms.Label
    Friend WithEvents RestartButton As Office2007Button.SpecialButton
End Class
