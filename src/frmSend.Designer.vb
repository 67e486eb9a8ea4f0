<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSend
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
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pgbProgress = New System.Windows.Forms.ProgressBar
        Me.txtFromFile = New System.Windows.Forms.TextBox
        Me.txtToFile = New System.Windows.Forms.TextBox
        Me.txtHostName = New System.Windows.Forms.TextBox
        Me.txtInstallOpt = New System.Windows.Forms.TextBox
        Me.lstStatus = New System.Windows.Forms.ListView
        Me.JustOneColumn = New System.Windows.Forms.ColumnHeader
        Me.bgWorker = New System.ComponentModel.BackgroundWorker
        Me.cmdJobLog = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(462, 12)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 41)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(462, 12)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 41)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "From file"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To file"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 167)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Install option"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Host name"
        '
        'pgbProgress
        '
        Me.pgbProgress.Location = New System.Drawing.Point(21, 216)
        Me.pgbProgress.Name = "pgbProgress"
        Me.pgbProgress.Size = New System.Drawing.Size(531, 21)
        Me.pgbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgbProgress.TabIndex = 10
        '
        'txtFromFile
        '
        Me.txtFromFile.BackColor = System.Drawing.SystemColors.Menu
        Me.txtFromFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFromFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromFile.Location = New System.Drawing.Point(114, 82)
        Me.txtFromFile.Name = "txtFromFile"
        Me.txtFromFile.ReadOnly = True
        Me.txtFromFile.Size = New System.Drawing.Size(438, 16)
        Me.txtFromFile.TabIndex = 12
        Me.txtFromFile.Text = "testing"
        '
        'txtToFile
        '
        Me.txtToFile.BackColor = System.Drawing.SystemColors.Menu
        Me.txtToFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToFile.Location = New System.Drawing.Point(114, 110)
        Me.txtToFile.Name = "txtToFile"
        Me.txtToFile.ReadOnly = True
        Me.txtToFile.Size = New System.Drawing.Size(438, 16)
        Me.txtToFile.TabIndex = 13
        Me.txtToFile.Text = "testing"
        '
        'txtHostName
        '
        Me.txtHostName.BackColor = System.Drawing.SystemColors.Menu
        Me.txtHostName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHostName.Location = New System.Drawing.Point(114, 136)
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.ReadOnly = True
        Me.txtHostName.Size = New System.Drawing.Size(438, 16)
        Me.txtHostName.TabIndex = 14
        Me.txtHostName.Text = "testing"
        '
        'txtInstallOpt
        '
        Me.txtInstallOpt.BackColor = System.Drawing.SystemColors.Menu
        Me.txtInstallOpt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInstallOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstallOpt.Location = New System.Drawing.Point(114, 168)
        Me.txtInstallOpt.Name = "txtInstallOpt"
        Me.txtInstallOpt.ReadOnly = True
        Me.txtInstallOpt.Size = New System.Drawing.Size(438, 16)
        Me.txtInstallOpt.TabIndex = 15
        Me.txtInstallOpt.Text = "testing"
        '
        'lstStatus
        '
        Me.lstStatus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.JustOneColumn})
        Me.lstStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstStatus.FullRowSelect = True
        Me.lstStatus.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstStatus.LabelWrap = False
        Me.lstStatus.Location = New System.Drawing.Point(25, 257)
        Me.lstStatus.MultiSelect = False
        Me.lstStatus.Name = "lstStatus"
        Me.lstStatus.Size = New System.Drawing.Size(526, 172)
        Me.lstStatus.TabIndex = 16
        Me.lstStatus.UseCompatibleStateImageBehavior = False
        '
        'cmdJobLog
        '
        Me.cmdJobLog.Location = New System.Drawing.Point(351, 12)
        Me.cmdJobLog.Name = "cmdJobLog"
        Me.cmdJobLog.Size = New System.Drawing.Size(90, 41)
        Me.cmdJobLog.TabIndex = 17
        Me.cmdJobLog.Text = "Job Log"
        Me.cmdJobLog.UseVisualStyleBackColor = True
        '
        'frmSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 456)
        Me.Controls.Add(Me.cmdJobLog)
        Me.Controls.Add(Me.lstStatus)
        Me.Controls.Add(Me.txtInstallOpt)
        Me.Controls.Add(Me.txtHostName)
        Me.Controls.Add(Me.txtToFile)
        Me.Controls.Add(Me.txtFromFile)
        Me.Controls.Add(Me.pgbProgress)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(594, 494)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(594, 494)
        Me.Name = "frmSend"
        Me.Text = "Install Aid: Sending"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pgbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents txtFromFile As System.Windows.Forms.TextBox
    Friend WithEvents txtToFile As System.Windows.Forms.TextBox
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents txtInstallOpt As System.Windows.Forms.TextBox
    Friend WithEvents lstStatus As System.Windows.Forms.ListView
    Friend WithEvents JustOneColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmdJobLog As System.Windows.Forms.Button
End Class
