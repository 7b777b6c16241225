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
        Me.cmdRename = New System.Windows.Forms.Button
        Me.txtNewName = New System.Windows.Forms.TextBox
        Me.cmdFixKTMNames = New System.Windows.Forms.Button
        Me.cmbLicenseID = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdFixKTM45Names = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdRename
        '
        Me.cmdRename.Enabled = False
        Me.cmdRename.Location = New System.Drawing.Point(135, 259)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.Size = New System.Drawing.Size(216, 23)
        Me.cmdRename.TabIndex = 0
        Me.cmdRename.Text = "Rename"
        Me.cmdRename.UseVisualStyleBackColor = True
        '
        'txtNewName
        '
        Me.txtNewName.Enabled = False
        Me.txtNewName.Location = New System.Drawing.Point(12, 288)
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.Size = New System.Drawing.Size(339, 20)
        Me.txtNewName.TabIndex = 1
        '
        'cmdFixKTMNames
        '
        Me.cmdFixKTMNames.Location = New System.Drawing.Point(200, 12)
        Me.cmdFixKTMNames.Name = "cmdFixKTMNames"
        Me.cmdFixKTMNames.Size = New System.Drawing.Size(99, 23)
        Me.cmdFixKTMNames.TabIndex = 3
        Me.cmdFixKTMNames.Text = "KTM 5.0 Names"
        Me.cmdFixKTMNames.UseVisualStyleBackColor = True
        '
        'cmbLicenseID
        '
        Me.cmbLicenseID.Enabled = False
        Me.cmbLicenseID.FormattingEnabled = True
        Me.cmbLicenseID.Location = New System.Drawing.Point(70, 261)
        Me.cmbLicenseID.Name = "cmbLicenseID"
        Me.cmbLicenseID.Size = New System.Drawing.Size(59, 21)
        Me.cmbLicenseID.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "License:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(342, 33)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "This utility will restore the proper names of KTM licenses after a Kofax Capture " & _
            "license reset.  (Xtrata Pro => KTM)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdFixKTM45Names
        '
        Me.cmdFixKTM45Names.Location = New System.Drawing.Point(70, 12)
        Me.cmdFixKTM45Names.Name = "cmdFixKTM45Names"
        Me.cmdFixKTM45Names.Size = New System.Drawing.Size(99, 23)
        Me.cmdFixKTM45Names.TabIndex = 7
        Me.cmdFixKTM45Names.Text = "KTM 4.5 Names"
        Me.cmdFixKTM45Names.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 328)
        Me.Controls.Add(Me.cmdFixKTM45Names)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbLicenseID)
        Me.Controls.Add(Me.cmdFixKTMNames)
        Me.Controls.Add(Me.txtNewName)
        Me.Controls.Add(Me.cmdRename)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(379, 110)
        Me.Name = "Form1"
        Me.Text = "KofaxLicenseNameFix"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdRename As System.Windows.Forms.Button
    Friend WithEvents txtNewName As System.Windows.Forms.TextBox
    Friend WithEvents cmdFixKTMNames As System.Windows.Forms.Button
    Friend WithEvents cmbLicenseID As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdFixKTM45Names As System.Windows.Forms.Button

End Class
