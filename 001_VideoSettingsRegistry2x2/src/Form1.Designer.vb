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
        Me.TopLeftPictureBox = New System.Windows.Forms.PictureBox
        Me.TopRightPictureBox = New System.Windows.Forms.PictureBox
        Me.BottomRightPictureBox = New System.Windows.Forms.PictureBox
        Me.BottomLeftPictureBox = New System.Windows.Forms.PictureBox
        Me.TopLeftRadioButton = New System.Windows.Forms.RadioButton
        Me.BottomLeftRadioButton = New System.Windows.Forms.RadioButton
        Me.TopRightRadioButton = New System.Windows.Forms.RadioButton
        Me.BottomRightRadioButton = New System.Windows.Forms.RadioButton
        Me.OkayButton = New System.Windows.Forms.Button
        Me.CanButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        CType(Me.TopLeftPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRightPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRightPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomLeftPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopLeftPictureBox
        '
        Me.TopLeftPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopLeftPictureBox.Image = CType(resources.GetObject("TopLeftPictureBox.Image"), System.Drawing.Image)
        Me.TopLeftPictureBox.Location = New System.Drawing.Point(21, 19)
        Me.TopLeftPictureBox.Name = "TopLeftPictureBox"
        Me.TopLeftPictureBox.Size = New System.Drawing.Size(360, 288)
        Me.TopLeftPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.TopLeftPictureBox.TabIndex = 0
        Me.TopLeftPictureBox.TabStop = False
        '
        'TopRightPictureBox
        '
        Me.TopRightPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopRightPictureBox.Image = CType(resources.GetObject("TopRightPictureBox.Image"), System.Drawing.Image)
        Me.TopRightPictureBox.Location = New System.Drawing.Point(411, 19)
        Me.TopRightPictureBox.Name = "TopRightPictureBox"
        Me.TopRightPictureBox.Size = New System.Drawing.Size(360, 288)
        Me.TopRightPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.TopRightPictureBox.TabIndex = 1
        Me.TopRightPictureBox.TabStop = False
        '
        'BottomRightPictureBox
        '
        Me.BottomRightPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BottomRightPictureBox.Image = CType(resources.GetObject("BottomRightPictureBox.Image"), System.Drawing.Image)
        Me.BottomRightPictureBox.Location = New System.Drawing.Point(411, 348)
        Me.BottomRightPictureBox.Name = "BottomRightPictureBox"
        Me.BottomRightPictureBox.Size = New System.Drawing.Size(360, 288)
        Me.BottomRightPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.BottomRightPictureBox.TabIndex = 2
        Me.BottomRightPictureBox.TabStop = False
        '
        'BottomLeftPictureBox
        '
        Me.BottomLeftPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BottomLeftPictureBox.Image = CType(resources.GetObject("BottomLeftPictureBox.Image"), System.Drawing.Image)
        Me.BottomLeftPictureBox.Location = New System.Drawing.Point(21, 348)
        Me.BottomLeftPictureBox.Name = "BottomLeftPictureBox"
        Me.BottomLeftPictureBox.Size = New System.Drawing.Size(360, 288)
        Me.BottomLeftPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.BottomLeftPictureBox.TabIndex = 3
        Me.BottomLeftPictureBox.TabStop = False
        '
        'TopLeftRadioButton
        '
        Me.TopLeftRadioButton.AutoSize = True
        Me.TopLeftRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopLeftRadioButton.Location = New System.Drawing.Point(21, 310)
        Me.TopLeftRadioButton.Name = "TopLeftRadioButton"
        Me.TopLeftRadioButton.Size = New System.Drawing.Size(98, 20)
        Me.TopLeftRadioButton.TabIndex = 5
        Me.TopLeftRadioButton.Text = "Vernon Hills"
        Me.TopLeftRadioButton.UseVisualStyleBackColor = True
        '
        'BottomLeftRadioButton
        '
        Me.BottomLeftRadioButton.AutoSize = True
        Me.BottomLeftRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BottomLeftRadioButton.Location = New System.Drawing.Point(21, 638)
        Me.BottomLeftRadioButton.Name = "BottomLeftRadioButton"
        Me.BottomLeftRadioButton.Size = New System.Drawing.Size(87, 20)
        Me.BottomLeftRadioButton.TabIndex = 6
        Me.BottomLeftRadioButton.Text = "El Dorado"
        Me.BottomLeftRadioButton.UseVisualStyleBackColor = True
        '
        'TopRightRadioButton
        '
        Me.TopRightRadioButton.AutoSize = True
        Me.TopRightRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopRightRadioButton.Location = New System.Drawing.Point(411, 310)
        Me.TopRightRadioButton.Name = "TopRightRadioButton"
        Me.TopRightRadioButton.Size = New System.Drawing.Size(74, 20)
        Me.TopRightRadioButton.TabIndex = 7
        Me.TopRightRadioButton.Text = "Québec"
        Me.TopRightRadioButton.UseVisualStyleBackColor = True
        '
        'BottomRightRadioButton
        '
        Me.BottomRightRadioButton.AutoSize = True
        Me.BottomRightRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BottomRightRadioButton.Location = New System.Drawing.Point(411, 638)
        Me.BottomRightRadioButton.Name = "BottomRightRadioButton"
        Me.BottomRightRadioButton.Size = New System.Drawing.Size(75, 20)
        Me.BottomRightRadioButton.TabIndex = 8
        Me.BottomRightRadioButton.Text = "Defaults"
        Me.BottomRightRadioButton.UseVisualStyleBackColor = True
        '
        'OkayButton
        '
        Me.OkayButton.Location = New System.Drawing.Point(457, 667)
        Me.OkayButton.Name = "OkayButton"
        Me.OkayButton.Size = New System.Drawing.Size(100, 25)
        Me.OkayButton.TabIndex = 9
        Me.OkayButton.Text = "OK"
        Me.OkayButton.UseVisualStyleBackColor = True
        '
        'CanButton
        '
        Me.CanButton.Location = New System.Drawing.Point(563, 667)
        Me.CanButton.Name = "CanButton"
        Me.CanButton.Size = New System.Drawing.Size(100, 25)
        Me.CanButton.TabIndex = 10
        Me.CanButton.Text = "Cancel"
        Me.CanButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.Enabled = False
        Me.ApplyButton.Location = New System.Drawing.Point(669, 667)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(100, 25)
        Me.ApplyButton.TabIndex = 11
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AcceptButton = Me.OkayButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 701)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CanButton)
        Me.Controls.Add(Me.OkayButton)
        Me.Controls.Add(Me.BottomRightRadioButton)
        Me.Controls.Add(Me.TopRightRadioButton)
        Me.Controls.Add(Me.BottomLeftRadioButton)
        Me.Controls.Add(Me.TopLeftRadioButton)
        Me.Controls.Add(Me.BottomLeftPictureBox)
        Me.Controls.Add(Me.BottomRightPictureBox)
        Me.Controls.Add(Me.TopRightPictureBox)
        Me.Controls.Add(Me.TopLeftPictureBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 735)
        Me.MinimumSize = New System.Drawing.Size(800, 735)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Select your image preferences below..."
        CType(Me.TopLeftPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRightPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRightPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomLeftPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TopLeftPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TopRightPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents BottomRightPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents BottomLeftPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TopLeftRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BottomLeftRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TopRightRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BottomRightRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OkayButton As System.Windows.Forms.Button
    Friend WithEvents CanButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button

End Class
