<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBadQuestions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBadQuestions))
        Me.lsvBadQuestions = New System.Windows.Forms.ListView()
        Me.chdTimeStamp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chdQuestionSetName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chdReference = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chdQAText = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chdNotes = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lsvBadQuestions
        '
        Me.lsvBadQuestions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvBadQuestions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvBadQuestions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chdTimeStamp, Me.chdQuestionSetName, Me.chdReference, Me.chdQAText, Me.chdNotes})
        Me.lsvBadQuestions.FullRowSelect = True
        Me.lsvBadQuestions.Location = New System.Drawing.Point(0, 0)
        Me.lsvBadQuestions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lsvBadQuestions.Name = "lsvBadQuestions"
        Me.lsvBadQuestions.Size = New System.Drawing.Size(834, 254)
        Me.lsvBadQuestions.TabIndex = 0
        Me.lsvBadQuestions.UseCompatibleStateImageBehavior = False
        Me.lsvBadQuestions.View = System.Windows.Forms.View.Details
        '
        'chdTimeStamp
        '
        Me.chdTimeStamp.Text = "Time"
        Me.chdTimeStamp.Width = 100
        '
        'chdQuestionSetName
        '
        Me.chdQuestionSetName.Text = "Question set"
        Me.chdQuestionSetName.Width = 110
        '
        'chdReference
        '
        Me.chdReference.Text = "Reference"
        Me.chdReference.Width = 135
        '
        'chdQAText
        '
        Me.chdQAText.Text = "Question & answer"
        Me.chdQAText.Width = 90
        '
        'chdNotes
        '
        Me.chdNotes.Text = "Notes"
        Me.chdNotes.Width = 147
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(12, 262)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(105, 28)
        Me.btnClear.TabIndex = 45
        Me.btnClear.Text = "C&lear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(717, 262)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(105, 28)
        Me.btnClose.TabIndex = 46
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmBadQuestions
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(834, 302)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lsvBadQuestions)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimizeBox = False
        Me.Name = "frmBadQuestions"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bad Questions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsvBadQuestions As System.Windows.Forms.ListView
    Friend WithEvents chdTimeStamp As System.Windows.Forms.ColumnHeader
    Friend WithEvents chdQuestionSetName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chdReference As System.Windows.Forms.ColumnHeader
    Friend WithEvents chdQAText As System.Windows.Forms.ColumnHeader
    Friend WithEvents chdNotes As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
