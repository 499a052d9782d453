<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSeat
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblText = New System.Windows.Forms.Label()
        Me.lblLight = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pnlBackground = New System.Windows.Forms.Panel()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.imgFingureJumper = New System.Windows.Forms.PictureBox()
        Me.chkQuizzerEmpty = New System.Windows.Forms.CheckBox()
        Me.pnlBackground.SuspendLayout()
        CType(Me.imgFingureJumper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText.Location = New System.Drawing.Point(2, 9)
        Me.lblText.Margin = New System.Windows.Forms.Padding(0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(60, 52)
        Me.lblText.TabIndex = 1
        Me.lblText.Text = "-"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLight
        '
        Me.lblLight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLight.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLight.Location = New System.Drawing.Point(-1, -1)
        Me.lblLight.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLight.Name = "lblLight"
        Me.lblLight.Size = New System.Drawing.Size(66, 20)
        Me.lblLight.TabIndex = 2
        Me.lblLight.Text = "Flash"
        Me.lblLight.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.White
        Me.lblWarning.Location = New System.Drawing.Point(0, 22)
        Me.lblWarning.Margin = New System.Windows.Forms.Padding(0)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(66, 22)
        Me.lblWarning.TabIndex = 3
        Me.lblWarning.Text = "Warning"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblWarning.Visible = False
        '
        'pnlBackground
        '
        Me.pnlBackground.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBackground.Controls.Add(Me.txtText)
        Me.pnlBackground.Controls.Add(Me.lblWarning)
        Me.pnlBackground.Controls.Add(Me.imgFingureJumper)
        Me.pnlBackground.Controls.Add(Me.lblLight)
        Me.pnlBackground.Controls.Add(Me.lblText)
        Me.pnlBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlBackground.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBackground.Name = "pnlBackground"
        Me.pnlBackground.Size = New System.Drawing.Size(66, 66)
        Me.pnlBackground.TabIndex = 4
        '
        'txtText
        '
        Me.txtText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!)
        Me.txtText.Location = New System.Drawing.Point(9, 13)
        Me.txtText.MaxLength = 2
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(44, 42)
        Me.txtText.TabIndex = 4
        Me.txtText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtText.Visible = False
        '
        'imgFingureJumper
        '
        Me.imgFingureJumper.BackColor = System.Drawing.Color.Transparent
        Me.imgFingureJumper.Image = My.Resources.Resources.hand
        Me.imgFingureJumper.Location = New System.Drawing.Point(0, 40)
        Me.imgFingureJumper.Name = "imgFingureJumper"
        Me.imgFingureJumper.Size = New System.Drawing.Size(19, 24)
        Me.imgFingureJumper.TabIndex = 5
        Me.imgFingureJumper.TabStop = False
        '
        'chkQuizzerEmpty
        '
        Me.chkQuizzerEmpty.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkQuizzerEmpty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuizzerEmpty.Location = New System.Drawing.Point(0, 69)
        Me.chkQuizzerEmpty.Name = "chkQuizzerEmpty"
        Me.chkQuizzerEmpty.Size = New System.Drawing.Size(66, 31)
        Me.chkQuizzerEmpty.TabIndex = 5
        Me.chkQuizzerEmpty.Text = "Off"
        Me.chkQuizzerEmpty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkQuizzerEmpty.UseVisualStyleBackColor = True
        '
        'ctlSeat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkQuizzerEmpty)
        Me.Controls.Add(Me.pnlBackground)
        Me.Name = "ctlSeat"
        Me.Size = New System.Drawing.Size(66, 100)
        Me.pnlBackground.ResumeLayout(False)
        Me.pnlBackground.PerformLayout()
        CType(Me.imgFingureJumper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblText As System.Windows.Forms.Label
    Private WithEvents lblLight As System.Windows.Forms.Label
    Private WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pnlBackground As System.Windows.Forms.Panel
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents chkQuizzerEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents imgFingureJumper As System.Windows.Forms.PictureBox

End Class
