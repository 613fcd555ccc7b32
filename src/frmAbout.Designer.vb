<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.lbproduct = New System.Windows.Forms.Label()
        Me.lbversion = New System.Windows.Forms.Label()
        Me.lbcopyright = New System.Windows.Forms.Label()
        Me.lbdescription = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbproduct
        '
        Me.lbproduct.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbproduct.Location = New System.Drawing.Point(12, 12)
        Me.lbproduct.Name = "lbproduct"
        Me.lbproduct.Size = New System.Drawing.Size(300, 24)
        '
        'lbversion
        '
        Me.lbversion.Location = New System.Drawing.Point(12, 40)
        Me.lbversion.Name = "lbversion"
        Me.lbversion.Size = New System.Drawing.Size(300, 20)
        '
        'lbcopyright
        '
        Me.lbcopyright.Location = New System.Drawing.Point(12, 62)
        Me.lbcopyright.Name = "lbcopyright"
        Me.lbcopyright.Size = New System.Drawing.Size(300, 20)
        '
        'lbdescription
        '
        Me.lbdescription.Location = New System.Drawing.Point(12, 84)
        Me.lbdescription.Name = "lbdescription"
        Me.lbdescription.Size = New System.Drawing.Size(300, 36)
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(237, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 161)
        Me.Controls.Add(Me.lbproduct)
        Me.Controls.Add(Me.lbversion)
        Me.Controls.Add(Me.lbcopyright)
        Me.Controls.Add(Me.lbdescription)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbproduct As Label
    Friend WithEvents lbversion As Label
    Friend WithEvents lbcopyright As Label
    Friend WithEvents lbdescription As Label
    Friend WithEvents btnOK As Button
End Class
