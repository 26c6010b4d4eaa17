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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.AxEWdraw1 = New AxEWDRAWLib.AxEWdraw
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        CType(Me.AxEWdraw1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxEWdraw1
        '
        Me.AxEWdraw1.Enabled = True
        Me.AxEWdraw1.Location = New System.Drawing.Point(9, 13)
        Me.AxEWdraw1.Name = "AxEWdraw1"
        Me.AxEWdraw1.OcxState = CType(resources.GetObject("AxEWdraw1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxEWdraw1.Size = New System.Drawing.Size(978, 417)
        Me.AxEWdraw1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 448)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(159, 32)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Make Group"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(180, 448)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(159, 32)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Copy"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(344, 448)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(159, 32)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Move"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(508, 448)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(159, 32)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Rotate"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(672, 448)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(159, 32)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Scale"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(14, 489)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(159, 32)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "Delete"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(179, 489)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(159, 32)
        Me.Button7.TabIndex = 7
        Me.Button7.Text = "Explode"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(344, 489)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(159, 32)
        Me.Button8.TabIndex = 8
        Me.Button8.Text = "Write group to file"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(509, 489)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(159, 32)
        Me.Button9.TabIndex = 9
        Me.Button9.Text = "Delete group define"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(672, 489)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(159, 32)
        Me.Button10.TabIndex = 10
        Me.Button10.Text = "Read group from file"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(16, 534)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(159, 32)
        Me.Button11.TabIndex = 11
        Me.Button11.Text = "Get group name"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(181, 534)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(159, 32)
        Me.Button12.TabIndex = 12
        Me.Button12.Text = "Get All Entity"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(346, 534)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(159, 32)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "Save EWD"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(511, 534)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(159, 32)
        Me.Button14.TabIndex = 14
        Me.Button14.Text = "Open EWD"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(996, 578)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.AxEWdraw1)
        Me.Name = "Form1"
        Me.Text = "Group"
        CType(Me.AxEWdraw1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxEWdraw1 As AxEWDRAWLib.AxEWdraw
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button

End Class
