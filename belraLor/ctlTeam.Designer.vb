<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTeam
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
        Me.cboTeamName = New System.Windows.Forms.ComboBox()
        Me.seat5 = New belraLor.ctlSeat()
        Me.seat4 = New belraLor.ctlSeat()
        Me.seat3 = New belraLor.ctlSeat()
        Me.seat2 = New belraLor.ctlSeat()
        Me.seat1 = New belraLor.ctlSeat()
        Me.SuspendLayout()
        '
        'cboTeamName
        '
        Me.cboTeamName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTeamName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTeamName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTeamName.FormattingEnabled = True
        Me.cboTeamName.Location = New System.Drawing.Point(0, 0)
        Me.cboTeamName.Name = "cboTeamName"
        Me.cboTeamName.Size = New System.Drawing.Size(326, 28)
        Me.cboTeamName.TabIndex = 6
        '
        'seat5
        '
        Me.seat5.Location = New System.Drawing.Point(260, 29)
        Me.seat5.Name = "seat5"
        Me.seat5.Size = New System.Drawing.Size(66, 102)
        Me.seat5.TabIndex = 5
        Me.seat5.TabStop = False
        '
        'seat4
        '
        Me.seat4.Location = New System.Drawing.Point(195, 29)
        Me.seat4.Name = "seat4"
        Me.seat4.Size = New System.Drawing.Size(66, 102)
        Me.seat4.TabIndex = 4
        Me.seat4.TabStop = False
        '
        'seat3
        '
        Me.seat3.Location = New System.Drawing.Point(130, 29)
        Me.seat3.Name = "seat3"
        Me.seat3.Size = New System.Drawing.Size(66, 102)
        Me.seat3.TabIndex = 3
        Me.seat3.TabStop = False
        '
        'seat2
        '
        Me.seat2.Location = New System.Drawing.Point(65, 29)
        Me.seat2.Name = "seat2"
        Me.seat2.Size = New System.Drawing.Size(66, 102)
        Me.seat2.TabIndex = 2
        Me.seat2.TabStop = False
        '
        'seat1
        '
        Me.seat1.Location = New System.Drawing.Point(0, 29)
        Me.seat1.Margin = New System.Windows.Forms.Padding(0)
        Me.seat1.Name = "seat1"
        Me.seat1.Size = New System.Drawing.Size(66, 102)
        Me.seat1.TabIndex = 0
        Me.seat1.TabStop = False
        '
        'ctlTeam
        '
        Me.Controls.Add(Me.cboTeamName)
        Me.Controls.Add(Me.seat5)
        Me.Controls.Add(Me.seat4)
        Me.Controls.Add(Me.seat3)
        Me.Controls.Add(Me.seat2)
        Me.Controls.Add(Me.seat1)
        Me.Name = "ctlTeam"
        Me.Size = New System.Drawing.Size(326, 131)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents seat1 As belraLor.ctlSeat
    Friend WithEvents seat2 As belraLor.ctlSeat
    Friend WithEvents seat3 As belraLor.ctlSeat
    Friend WithEvents seat4 As belraLor.ctlSeat
    Friend WithEvents seat5 As belraLor.ctlSeat
    Friend WithEvents cboTeamName As System.Windows.Forms.ComboBox

End Class
