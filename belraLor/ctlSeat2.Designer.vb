<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSeat2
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
        Me.pnlBackground = New System.Windows.Forms.Panel()
        Me.chkQuizzerEmpty = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'pnlBackground
        '
        Me.pnlBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBackground.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlBackground.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBackground.Name = "pnlBackground"
        Me.pnlBackground.Size = New System.Drawing.Size(80, 80)
        Me.pnlBackground.TabIndex = 5
        '
        'chkQuizzerEmpty
        '
        Me.chkQuizzerEmpty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkQuizzerEmpty.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkQuizzerEmpty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuizzerEmpty.Location = New System.Drawing.Point(0, 85)
        Me.chkQuizzerEmpty.Margin = New System.Windows.Forms.Padding(4)
        Me.chkQuizzerEmpty.Name = "chkQuizzerEmpty"
        Me.chkQuizzerEmpty.Size = New System.Drawing.Size(80, 38)
        Me.chkQuizzerEmpty.TabIndex = 6
        Me.chkQuizzerEmpty.Text = "Quizzer"
        Me.chkQuizzerEmpty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkQuizzerEmpty.UseVisualStyleBackColor = True
        '
        'ctlSeat2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkQuizzerEmpty)
        Me.Controls.Add(Me.pnlBackground)
        Me.Name = "ctlSeat2"
        Me.Size = New System.Drawing.Size(80, 123)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBackground As System.Windows.Forms.Panel
    Friend WithEvents chkQuizzerEmpty As System.Windows.Forms.CheckBox

End Class
