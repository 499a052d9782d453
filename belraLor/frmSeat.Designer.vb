<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeat))
        Me.lblString1 = New System.Windows.Forms.Label()
        Me.Panel = New System.Windows.Forms.Panel()
        Me.chkStringFromLeft1 = New System.Windows.Forms.CheckBox()
        Me.chkStringFromRight1 = New System.Windows.Forms.CheckBox()
        Me.ddlStringType1 = New System.Windows.Forms.ComboBox()
        Me.lblSeatType1 = New System.Windows.Forms.Label()
        Me.lblStringDirection1 = New System.Windows.Forms.Label()
        Me.lblString2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkStringFromLeft2 = New System.Windows.Forms.CheckBox()
        Me.chkStringFromRight2 = New System.Windows.Forms.CheckBox()
        Me.ddlStringType2 = New System.Windows.Forms.ComboBox()
        Me.lblStringType2 = New System.Windows.Forms.Label()
        Me.lblStringDirection2 = New System.Windows.Forms.Label()
        Me.lblString3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkStringFromLeft3 = New System.Windows.Forms.CheckBox()
        Me.chkStringFromRight3 = New System.Windows.Forms.CheckBox()
        Me.ddlStringType3 = New System.Windows.Forms.ComboBox()
        Me.lblStringType3 = New System.Windows.Forms.Label()
        Me.lblStringDirection3 = New System.Windows.Forms.Label()
        Me.lstTeamNames = New System.Windows.Forms.ListBox()
        Me.lblTeamNames = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblWizard = New System.Windows.Forms.Label()
        Me.btnWizardStart = New System.Windows.Forms.Button()
        Me.tmrWizard = New System.Windows.Forms.Timer(Me.components)
        Me.Panel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblString1
        '
        Me.lblString1.BackColor = System.Drawing.Color.Silver
        Me.lblString1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblString1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblString1.Location = New System.Drawing.Point(20, 9)
        Me.lblString1.Name = "lblString1"
        Me.lblString1.Size = New System.Drawing.Size(66, 22)
        Me.lblString1.TabIndex = 10
        Me.lblString1.Text = "String 1"
        '
        'Panel
        '
        Me.Panel.AutoScroll = True
        Me.Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel.Controls.Add(Me.chkStringFromLeft1)
        Me.Panel.Controls.Add(Me.chkStringFromRight1)
        Me.Panel.Controls.Add(Me.ddlStringType1)
        Me.Panel.Controls.Add(Me.lblSeatType1)
        Me.Panel.Controls.Add(Me.lblStringDirection1)
        Me.Panel.Location = New System.Drawing.Point(10, 26)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(193, 145)
        Me.Panel.TabIndex = 9
        '
        'chkStringFromLeft1
        '
        Me.chkStringFromLeft1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStringFromLeft1.Image = My.Resources.Resources.stringFromLeft
        Me.chkStringFromLeft1.Location = New System.Drawing.Point(17, 40)
        Me.chkStringFromLeft1.Name = "chkStringFromLeft1"
        Me.chkStringFromLeft1.Size = New System.Drawing.Size(75, 24)
        Me.chkStringFromLeft1.TabIndex = 12
        Me.chkStringFromLeft1.UseVisualStyleBackColor = True
        '
        'chkStringFromRight1
        '
        Me.chkStringFromRight1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStringFromRight1.Image = My.Resources.Resources.stringFromRight
        Me.chkStringFromRight1.Location = New System.Drawing.Point(98, 40)
        Me.chkStringFromRight1.Name = "chkStringFromRight1"
        Me.chkStringFromRight1.Size = New System.Drawing.Size(75, 24)
        Me.chkStringFromRight1.TabIndex = 11
        Me.chkStringFromRight1.UseVisualStyleBackColor = True
        '
        'ddlStringType1
        '
        Me.ddlStringType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlStringType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlStringType1.FormattingEnabled = True
        Me.ddlStringType1.Items.AddRange(New Object() {"Acme", "Quiz Time"})
        Me.ddlStringType1.Location = New System.Drawing.Point(17, 105)
        Me.ddlStringType1.MaxDropDownItems = 2
        Me.ddlStringType1.Name = "ddlStringType1"
        Me.ddlStringType1.Size = New System.Drawing.Size(156, 28)
        Me.ddlStringType1.TabIndex = 2
        '
        'lblSeatType1
        '
        Me.lblSeatType1.AutoSize = True
        Me.lblSeatType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeatType1.Location = New System.Drawing.Point(13, 82)
        Me.lblSeatType1.Name = "lblSeatType1"
        Me.lblSeatType1.Size = New System.Drawing.Size(75, 20)
        Me.lblSeatType1.TabIndex = 0
        Me.lblSeatType1.Text = "Pad Type"
        '
        'lblStringDirection1
        '
        Me.lblStringDirection1.AutoSize = True
        Me.lblStringDirection1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStringDirection1.Location = New System.Drawing.Point(13, 17)
        Me.lblStringDirection1.Name = "lblStringDirection1"
        Me.lblStringDirection1.Size = New System.Drawing.Size(118, 20)
        Me.lblStringDirection1.TabIndex = 0
        Me.lblStringDirection1.Text = "String Direction"
        '
        'lblString2
        '
        Me.lblString2.BackColor = System.Drawing.Color.Silver
        Me.lblString2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblString2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblString2.Location = New System.Drawing.Point(241, 9)
        Me.lblString2.Name = "lblString2"
        Me.lblString2.Size = New System.Drawing.Size(66, 22)
        Me.lblString2.TabIndex = 12
        Me.lblString2.Text = "String 2"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkStringFromLeft2)
        Me.Panel1.Controls.Add(Me.chkStringFromRight2)
        Me.Panel1.Controls.Add(Me.ddlStringType2)
        Me.Panel1.Controls.Add(Me.lblStringType2)
        Me.Panel1.Controls.Add(Me.lblStringDirection2)
        Me.Panel1.Location = New System.Drawing.Point(231, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(193, 145)
        Me.Panel1.TabIndex = 11
        '
        'chkStringFromLeft2
        '
        Me.chkStringFromLeft2.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStringFromLeft2.Image = My.Resources.Resources.stringFromLeft
        Me.chkStringFromLeft2.Location = New System.Drawing.Point(17, 40)
        Me.chkStringFromLeft2.Name = "chkStringFromLeft2"
        Me.chkStringFromLeft2.Size = New System.Drawing.Size(75, 24)
        Me.chkStringFromLeft2.TabIndex = 12
        Me.chkStringFromLeft2.UseVisualStyleBackColor = True
        '
        'chkStringFromRight2
        '
        Me.chkStringFromRight2.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStringFromRight2.Image = My.Resources.Resources.stringFromRight
        Me.chkStringFromRight2.Location = New System.Drawing.Point(98, 40)
        Me.chkStringFromRight2.Name = "chkStringFromRight2"
        Me.chkStringFromRight2.Size = New System.Drawing.Size(75, 24)
        Me.chkStringFromRight2.TabIndex = 11
        Me.chkStringFromRight2.UseVisualStyleBackColor = True
        '
        'ddlStringType2
        '
        Me.ddlStringType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlStringType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlStringType2.FormattingEnabled = True
        Me.ddlStringType2.Items.AddRange(New Object() {"Acme", "Quiz Time"})
        Me.ddlStringType2.Location = New System.Drawing.Point(17, 105)
        Me.ddlStringType2.Name = "ddlStringType2"
        Me.ddlStringType2.Size = New System.Drawing.Size(156, 28)
        Me.ddlStringType2.TabIndex = 2
        '
        'lblStringType2
        '
        Me.lblStringType2.AutoSize = True
        Me.lblStringType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStringType2.Location = New System.Drawing.Point(13, 82)
        Me.lblStringType2.Name = "lblStringType2"
        Me.lblStringType2.Size = New System.Drawing.Size(75, 20)
        Me.lblStringType2.TabIndex = 0
        Me.lblStringType2.Text = "Pad Type"
        '
        'lblStringDirection2
        '
        Me.lblStringDirection2.AutoSize = True
        Me.lblStringDirection2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStringDirection2.Location = New System.Drawing.Point(13, 17)
        Me.lblStringDirection2.Name = "lblStringDirection2"
        Me.lblStringDirection2.Size = New System.Drawing.Size(118, 20)
        Me.lblStringDirection2.TabIndex = 0
        Me.lblStringDirection2.Text = "String Direction"
        '
        'lblString3
        '
        Me.lblString3.BackColor = System.Drawing.Color.Silver
        Me.lblString3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblString3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblString3.Location = New System.Drawing.Point(462, 9)
        Me.lblString3.Name = "lblString3"
        Me.lblString3.Size = New System.Drawing.Size(66, 22)
        Me.lblString3.TabIndex = 14
        Me.lblString3.Text = "String 3"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.chkStringFromLeft3)
        Me.Panel2.Controls.Add(Me.chkStringFromRight3)
        Me.Panel2.Controls.Add(Me.ddlStringType3)
        Me.Panel2.Controls.Add(Me.lblStringType3)
        Me.Panel2.Controls.Add(Me.lblStringDirection3)
        Me.Panel2.Location = New System.Drawing.Point(452, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(193, 145)
        Me.Panel2.TabIndex = 13
        '
        'chkStringFromLeft3
        '
        Me.chkStringFromLeft3.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStringFromLeft3.Image = My.Resources.Resources.stringFromLeft
        Me.chkStringFromLeft3.Location = New System.Drawing.Point(17, 40)
        Me.chkStringFromLeft3.Name = "chkStringFromLeft3"
        Me.chkStringFromLeft3.Size = New System.Drawing.Size(75, 24)
        Me.chkStringFromLeft3.TabIndex = 12
        Me.chkStringFromLeft3.UseVisualStyleBackColor = True
        '
        'chkStringFromRight3
        '
        Me.chkStringFromRight3.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStringFromRight3.Image = My.Resources.Resources.stringFromRight
        Me.chkStringFromRight3.Location = New System.Drawing.Point(98, 40)
        Me.chkStringFromRight3.Name = "chkStringFromRight3"
        Me.chkStringFromRight3.Size = New System.Drawing.Size(75, 24)
        Me.chkStringFromRight3.TabIndex = 11
        Me.chkStringFromRight3.UseVisualStyleBackColor = True
        '
        'ddlStringType3
        '
        Me.ddlStringType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlStringType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlStringType3.FormattingEnabled = True
        Me.ddlStringType3.Items.AddRange(New Object() {"Acme", "Quiz Time"})
        Me.ddlStringType3.Location = New System.Drawing.Point(17, 105)
        Me.ddlStringType3.Name = "ddlStringType3"
        Me.ddlStringType3.Size = New System.Drawing.Size(156, 28)
        Me.ddlStringType3.TabIndex = 2
        '
        'lblStringType3
        '
        Me.lblStringType3.AutoSize = True
        Me.lblStringType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStringType3.Location = New System.Drawing.Point(13, 82)
        Me.lblStringType3.Name = "lblStringType3"
        Me.lblStringType3.Size = New System.Drawing.Size(75, 20)
        Me.lblStringType3.TabIndex = 0
        Me.lblStringType3.Text = "Pad Type"
        '
        'lblStringDirection3
        '
        Me.lblStringDirection3.AutoSize = True
        Me.lblStringDirection3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStringDirection3.Location = New System.Drawing.Point(13, 17)
        Me.lblStringDirection3.Name = "lblStringDirection3"
        Me.lblStringDirection3.Size = New System.Drawing.Size(118, 20)
        Me.lblStringDirection3.TabIndex = 0
        Me.lblStringDirection3.Text = "String Direction"
        '
        'lstTeamNames
        '
        Me.lstTeamNames.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTeamNames.FormattingEnabled = True
        Me.lstTeamNames.ItemHeight = 20
        Me.lstTeamNames.Location = New System.Drawing.Point(17, 20)
        Me.lstTeamNames.Name = "lstTeamNames"
        Me.lstTeamNames.Size = New System.Drawing.Size(260, 124)
        Me.lstTeamNames.Sorted = True
        Me.lstTeamNames.TabIndex = 15
        '
        'lblTeamNames
        '
        Me.lblTeamNames.BackColor = System.Drawing.Color.Silver
        Me.lblTeamNames.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTeamNames.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeamNames.Location = New System.Drawing.Point(358, 185)
        Me.lblTeamNames.Name = "lblTeamNames"
        Me.lblTeamNames.Size = New System.Drawing.Size(105, 22)
        Me.lblTeamNames.TabIndex = 17
        Me.lblTeamNames.Text = "Team Names"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnDelete)
        Me.Panel3.Controls.Add(Me.btnClear)
        Me.Panel3.Controls.Add(Me.lstTeamNames)
        Me.Panel3.Location = New System.Drawing.Point(348, 202)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel3.Size = New System.Drawing.Size(297, 194)
        Me.Panel3.TabIndex = 16
        '
        'btnDelete
        '
        Me.btnDelete.AutoSize = True
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(17, 150)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(76, 30)
        Me.btnDelete.TabIndex = 17
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.AutoSize = True
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(201, 150)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(76, 30)
        Me.btnClear.TabIndex = 16
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnReset.Location = New System.Drawing.Point(437, 404)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(101, 28)
        Me.btnReset.TabIndex = 50
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.btnOk.Location = New System.Drawing.Point(544, 404)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(101, 28)
        Me.btnOk.TabIndex = 49
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 185)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 22)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Seat Connection Wizard"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.lblWizard)
        Me.Panel4.Controls.Add(Me.btnWizardStart)
        Me.Panel4.Location = New System.Drawing.Point(10, 202)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(297, 194)
        Me.Panel4.TabIndex = 51
        '
        'lblWizard
        '
        Me.lblWizard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblWizard.Location = New System.Drawing.Point(13, 20)
        Me.lblWizard.Name = "lblWizard"
        Me.lblWizard.Size = New System.Drawing.Size(260, 120)
        Me.lblWizard.TabIndex = 20
        Me.lblWizard.Text = "Label3"
        '
        'btnWizardStart
        '
        Me.btnWizardStart.AutoSize = True
        Me.btnWizardStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWizardStart.Location = New System.Drawing.Point(17, 150)
        Me.btnWizardStart.Name = "btnWizardStart"
        Me.btnWizardStart.Size = New System.Drawing.Size(76, 30)
        Me.btnWizardStart.TabIndex = 16
        Me.btnWizardStart.Text = "Start"
        Me.btnWizardStart.UseVisualStyleBackColor = True
        '
        'frmSeat
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(656, 439)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblTeamNames)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblString3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblString2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblString1)
        Me.Controls.Add(Me.Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Team/Seat Settings"
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblString1 As System.Windows.Forms.Label
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents lblStringDirection1 As System.Windows.Forms.Label
    Friend WithEvents lblSeatType1 As System.Windows.Forms.Label
    Friend WithEvents ddlStringType1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkStringFromLeft1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkStringFromRight1 As System.Windows.Forms.CheckBox
    Private WithEvents lblString2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkStringFromLeft2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkStringFromRight2 As System.Windows.Forms.CheckBox
    Friend WithEvents ddlStringType2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblStringType2 As System.Windows.Forms.Label
    Friend WithEvents lblStringDirection2 As System.Windows.Forms.Label
    Private WithEvents lblString3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkStringFromLeft3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkStringFromRight3 As System.Windows.Forms.CheckBox
    Friend WithEvents ddlStringType3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblStringType3 As System.Windows.Forms.Label
    Friend WithEvents lblStringDirection3 As System.Windows.Forms.Label
    Friend WithEvents lstTeamNames As ListBox
    Private WithEvents lblTeamNames As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents btnClear As Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Private WithEvents Label1 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents btnWizardStart As Button
    Friend WithEvents lblWizard As Label
    Friend WithEvents tmrWizard As Timer
    Friend WithEvents btnDelete As Button
End Class
