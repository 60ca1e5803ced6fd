<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetLanguage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetLanguage))
        Me.EnglishLink = New System.Windows.Forms.LinkLabel
        Me.FrenchLink = New System.Windows.Forms.LinkLabel
        Me.GermanLink = New System.Windows.Forms.LinkLabel
        Me.SpanishLink = New System.Windows.Forms.LinkLabel
        Me.ItalianLink = New System.Windows.Forms.LinkLabel
        Me.PortugueseLink = New System.Windows.Forms.LinkLabel
        Me.Flag1 = New System.Windows.Forms.PictureBox
        Me.Flag2 = New System.Windows.Forms.PictureBox
        Me.Flag3 = New System.Windows.Forms.PictureBox
        Me.Flag4 = New System.Windows.Forms.PictureBox
        Me.Flag5 = New System.Windows.Forms.PictureBox
        Me.Flag6 = New System.Windows.Forms.PictureBox
        CType(Me.Flag1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flag6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EnglishLink
        '
        Me.EnglishLink.AutoSize = True
        Me.EnglishLink.Font = New System.Drawing.Font(CallerIntegrityGuard.bd(1990099437), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnglishLink.Location = New System.Drawing.Point(56, 18)
        Me.EnglishLink.Name = CallerIntegrityGuard.bd(1990102450)
        Me.EnglishLink.Size = New System.Drawing.Size(49, 17)
        Me.EnglishLink.TabIndex = 0
        Me.EnglishLink.TabStop = True
        Me.EnglishLink.Text = CallerIntegrityGuard.bd(1990102339)
        '
        'FrenchLink
        '
        Me.FrenchLink.AutoSize = True
        Me.FrenchLink.Font = New System.Drawing.Font(CallerIntegrityGuard.bd(1990099437), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrenchLink.Location = New System.Drawing.Point(56, 45)
        Me.FrenchLink.Name = CallerIntegrityGuard.bd(1990102349)
        Me.FrenchLink.Size = New System.Drawing.Size(55, 17)
        Me.FrenchLink.TabIndex = 1
        Me.FrenchLink.TabStop = True
        Me.FrenchLink.Text = CallerIntegrityGuard.bd(1990102367)
        '
        'GermanLink
        '
        Me.GermanLink.AutoSize = True
        Me.GermanLink.Font = New System.Drawing.Font(CallerIntegrityGuard.bd(1990099437), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GermanLink.Location = New System.Drawing.Point(56, 72)
        Me.GermanLink.Name = CallerIntegrityGuard.bd(1990102376)
        Me.GermanLink.Size = New System.Drawing.Size(54, 17)
        Me.GermanLink.TabIndex = 2
        Me.GermanLink.TabStop = True
        Me.GermanLink.Text = CallerIntegrityGuard.bd(1990102394)
        '
        'SpanishLink
        '
        Me.SpanishLink.AutoSize = True
        Me.SpanishLink.Font = New System.Drawing.Font(CallerIntegrityGuard.bd(1990099437), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpanishLink.Location = New System.Drawing.Point(56, 98)
        Me.SpanishLink.Name = CallerIntegrityGuard.bd(1990102276)
        Me.SpanishLink.Size = New System.Drawing.Size(54, 17)
        Me.SpanishLink.TabIndex = 3
        Me.SpanishLink.TabStop = True
        Me.SpanishLink.Text = CallerIntegrityGuard.bd(1990102293)
        '
        'ItalianLink
        '
        Me.ItalianLink.AutoSize = True
        Me.ItalianLink.Font = New System.Drawing.Font(CallerIntegrityGuard.bd(1990099437), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItalianLink.Location = New System.Drawing.Point(56, 124)
        Me.ItalianLink.Name = CallerIntegrityGuard.bd(1990102311)
        Me.ItalianLink.Size = New System.Drawing.Size(50, 17)
        Me.ItalianLink.TabIndex = 4
        Me.ItalianLink.TabStop = True
        Me.ItalianLink.Text = CallerIntegrityGuard.bd(1990102320)
        '
        'PortugueseLink
        '
        Me.PortugueseLink.AutoSize = True
        Me.PortugueseLink.Font = New System.Drawing.Font(CallerIntegrityGuard.bd(1990099437), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortugueseLink.Location = New System.Drawing.Point(56, 151)
        Me.PortugueseLink.Name = CallerIntegrityGuard.bd(1990102209)
        Me.PortugueseLink.Size = New System.Drawing.Size(67, 17)
        Me.PortugueseLink.TabIndex = 5
        Me.PortugueseLink.TabStop = True
        Me.PortugueseLink.Text = CallerIntegrityGuard.bd(1990102231)
        '
        'Flag1
        '
        Me.Flag1.Image = CType(resources.GetObject(CallerIntegrityGuard.bd(1990099399)), System.Drawing.Image)
        Me.Flag1.Location = New System.Drawing.Point(38, 22)
        Me.Flag1.Name = CallerIntegrityGuard.bd(1990099423)
        Me.Flag1.Size = New System.Drawing.Size(16, 11)
        Me.Flag1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Flag1.TabIndex = 6
        Me.Flag1.TabStop = False
        '
        'Flag2
        '
        Me.Flag2.Image = CType(resources.GetObject(CallerIntegrityGuard.bd(1990102247)), System.Drawing.Image)
        Me.Flag2.Location = New System.Drawing.Point(38, 49)
        Me.Flag2.Name = CallerIntegrityGuard.bd(1990102271)
        Me.Flag2.Size = New System.Drawing.Size(16, 11)
        Me.Flag2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Flag2.TabIndex = 7
        Me.Flag2.TabStop = False
        '
        'Flag3
        '
        Me.Flag3.Image = CType(resources.GetObject(CallerIntegrityGuard.bd(1990102157)), System.Drawing.Image)
        Me.Flag3.Location = New System.Drawing.Point(38, 76)
        Me.Flag3.Name = CallerIntegrityGuard.bd(1990102181)
        Me.Flag3.Size = New System.Drawing.Size(16, 11)
        Me.Flag3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Flag3.TabIndex = 8
        Me.Flag3.TabStop = False
        '
        'Flag4
        '
        Me.Flag4.Image = CType(resources.GetObject(CallerIntegrityGuard.bd(1990102203)), System.Drawing.Image)
        Me.Flag4.Location = New System.Drawing.Point(38, 155)
        Me.Flag4.Name = CallerIntegrityGuard.bd(1990102099)
        Me.Flag4.Size = New System.Drawing.Size(16, 11)
        Me.Flag4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Flag4.TabIndex = 11
        Me.Flag4.TabStop = False
        '
        'Flag5
        '
        Me.Flag5.Image = CType(resources.GetObject(CallerIntegrityGuard.bd(1990102113)), System.Drawing.Image)
        Me.Flag5.Location = New System.Drawing.Point(38, 128)
        Me.Flag5.Name = CallerIntegrityGuard.bd(1990102137)
        Me.Flag5.Size = New System.Drawing.Size(16, 11)
        Me.Flag5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Flag5.TabIndex = 10
        Me.Flag5.TabStop = False
        '
        'Flag6
        '
        Me.Flag6.Image = CType(resources.GetObject(CallerIntegrityGuard.bd(1990102031)), System.Drawing.Image)
        Me.Flag6.Location = New System.Drawing.Point(38, 102)
        Me.Flag6.Name = CallerIntegrityGuard.bd(1990102055)
        Me.Flag6.Size = New System.Drawing.Size(16, 11)
        Me.Flag6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Flag6.TabIndex = 9
        Me.Flag6.TabStop = False
        '
        'SetLanguage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(153, 188)
        Me.Controls.Add(Me.Flag4)
        Me.Controls.Add(Me.Flag5)
        Me.Controls.Add(Me.Flag6)
        Me.Controls.Add(Me.Flag3)
        Me.Controls.Add(Me.Flag2)
        Me.Controls.Add(Me.Flag1)
        Me.Controls.Add(Me.PortugueseLink)
        Me.Controls.Add(Me.ItalianLink)
        Me.Controls.Add(Me.SpanishLink)
        Me.Controls.Add(Me.GermanLink)
        Me.Controls.Add(Me.FrenchLink)
        Me.Controls.Add(Me.EnglishLink)
        Me.ForeColor = System.Drawing.Color.AntiqueWhite
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(CallerIntegrityGuard.bd(1990099169)), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CallerIntegrityGuard.bd(1990102069)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = CallerIntegrityGuard.bd(1990100765)
        CType(Me.Flag1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flag6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EnglishLink As System.Windows.Forms.LinkLabel
    Friend WithEvents FrenchLink As System.Windows.Forms.LinkLabel
    Friend WithEvents GermanLink As System.Windows.Forms.LinkLabel
    Friend WithEvents SpanishLink As System.Windows.Forms.LinkLabel
    Friend WithEvents ItalianLink As System.Windows.Forms.LinkLabel
    Friend WithEvents PortugueseLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Flag1 As System.Windows.Forms.PictureBox
    Friend WithEvents Flag2 As System.Windows.Forms.PictureBox
    Friend WithEvents Flag3 As System.Windows.Forms.PictureBox
    Friend WithEvents Flag4 As System.Windows.Forms.PictureBox
    Friend WithEvents Flag5 As System.Windows.Forms.PictureBox
    Friend WithEvents Flag6 As System.Windows.Forms.PictureBox
End Class
