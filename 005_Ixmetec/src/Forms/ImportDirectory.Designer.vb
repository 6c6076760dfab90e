Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportDirectory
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labDirectory = New System.Windows.Forms.Label()
        Me.labName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.rdoLink = New System.Windows.Forms.RadioButton()
        Me.rdoCopy = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labDirectory
        '
        Me.labDirectory.AutoEllipsis = True
        Me.labDirectory.Location = New System.Drawing.Point(12, 12)
        Me.labDirectory.Name = "labDirectory"
        Me.labDirectory.Size = New System.Drawing.Size(400, 30)
        Me.labDirectory.TabIndex = 0
        '
        'labName
        '
        Me.labName.AutoSize = True
        Me.labName.Location = New System.Drawing.Point(12, 52)
        Me.labName.Name = "labName"
        Me.labName.TabIndex = 1
        Me.labName.Text = "Comic name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(100, 49)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(312, 20)
        Me.txtName.TabIndex = 2
        '
        'rdoLink
        '
        Me.rdoLink.AutoSize = True
        Me.rdoLink.Checked = True
        Me.rdoLink.Location = New System.Drawing.Point(15, 82)
        Me.rdoLink.Name = "rdoLink"
        Me.rdoLink.TabIndex = 3
        Me.rdoLink.Text = "Link to the directory (its images stay where they are)"
        '
        'rdoCopy
        '
        Me.rdoCopy.AutoSize = True
        Me.rdoCopy.Location = New System.Drawing.Point(15, 106)
        Me.rdoCopy.Name = "rdoCopy"
        Me.rdoCopy.TabIndex = 4
        Me.rdoCopy.Text = "Copy the directory into Ixmetec's archive"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(256, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(337, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'ImportDirectory
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 175)
        Me.Controls.Add(Me.labDirectory)
        Me.Controls.Add(Me.labName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.rdoLink)
        Me.Controls.Add(Me.rdoCopy)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportDirectory"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Directory"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labDirectory As System.Windows.Forms.Label
    Friend WithEvents labName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents rdoLink As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCopy As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
