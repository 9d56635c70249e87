<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Selvolor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Selvolor))
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.Go = New System.Windows.Forms.Button()
        Me.Mybrowser = New System.Windows.Forms.WebBrowser()
        Me.back = New System.Windows.Forms.Button()
        Me.fore = New System.Windows.Forms.Button()
        Me.re = New System.Windows.Forms.Button()
        Me.st = New System.Windows.Forms.Button()
        Me.home = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(195, 12)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(137, 20)
        Me.txt1.TabIndex = 0
        '
        'Go
        '
        Me.Go.Image = CType(resources.GetObject("Go.Image"), System.Drawing.Image)
        Me.Go.Location = New System.Drawing.Point(40, 1)
        Me.Go.Name = "Go"
        Me.Go.Size = New System.Drawing.Size(149, 36)
        Me.Go.TabIndex = 1
        Me.Go.Text = "Go!"
        Me.Go.UseVisualStyleBackColor = True
        '
        'Mybrowser
        '
        Me.Mybrowser.Location = New System.Drawing.Point(12, 43)
        Me.Mybrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Mybrowser.Name = "Mybrowser"
        Me.Mybrowser.Size = New System.Drawing.Size(1845, 863)
        Me.Mybrowser.TabIndex = 2
        '
        'back
        '
        Me.back.Location = New System.Drawing.Point(338, 7)
        Me.back.Name = "back"
        Me.back.Size = New System.Drawing.Size(86, 30)
        Me.back.TabIndex = 4
        Me.back.Text = "Back"
        Me.back.UseVisualStyleBackColor = True
        '
        'fore
        '
        Me.fore.Location = New System.Drawing.Point(430, 7)
        Me.fore.Name = "fore"
        Me.fore.Size = New System.Drawing.Size(86, 30)
        Me.fore.TabIndex = 5
        Me.fore.Text = "Forwards"
        Me.fore.UseVisualStyleBackColor = True
        '
        're
        '
        Me.re.Location = New System.Drawing.Point(522, 7)
        Me.re.Name = "re"
        Me.re.Size = New System.Drawing.Size(84, 30)
        Me.re.TabIndex = 6
        Me.re.Text = "Refresh"
        Me.re.UseVisualStyleBackColor = True
        '
        'st
        '
        Me.st.Location = New System.Drawing.Point(612, 7)
        Me.st.Name = "st"
        Me.st.Size = New System.Drawing.Size(84, 30)
        Me.st.TabIndex = 7
        Me.st.Text = "Stop"
        Me.st.UseVisualStyleBackColor = True
        '
        'home
        '
        Me.home.Location = New System.Drawing.Point(702, 7)
        Me.home.Name = "home"
        Me.home.Size = New System.Drawing.Size(83, 30)
        Me.home.TabIndex = 8
        Me.home.Text = "Home"
        Me.home.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(804, 10)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(216, 26)
        Me.ProgressBar1.TabIndex = 9
        '
        'Selvolor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Turquoise
        Me.ClientSize = New System.Drawing.Size(1869, 918)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.home)
        Me.Controls.Add(Me.st)
        Me.Controls.Add(Me.re)
        Me.Controls.Add(Me.fore)
        Me.Controls.Add(Me.back)
        Me.Controls.Add(Me.Mybrowser)
        Me.Controls.Add(Me.Go)
        Me.Controls.Add(Me.txt1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Selvolor"
        Me.Text = "Selvolor Diamond"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Go As System.Windows.Forms.Button
    Friend WithEvents Mybrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents back As System.Windows.Forms.Button
    Friend WithEvents fore As System.Windows.Forms.Button
    Friend WithEvents re As System.Windows.Forms.Button
    Friend WithEvents st As System.Windows.Forms.Button
    Friend WithEvents home As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
