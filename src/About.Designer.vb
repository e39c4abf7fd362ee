<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class About
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lName = New System.Windows.Forms.Label()
        Me.lVer = New System.Windows.Forms.Label()
        Me.llCompany = New System.Windows.Forms.LinkLabel()
        Me.bOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lName
        '
        Me.lName.AutoSize = True
        Me.lName.Font = New System.Drawing.Font("Segoe UI", 15.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lName.Location = New System.Drawing.Point(18, 18)
        Me.lName.Name = "lName"
        '
        'lVer
        '
        Me.lVer.AutoSize = True
        Me.lVer.Location = New System.Drawing.Point(20, 52)
        Me.lVer.Name = "lVer"
        '
        'llCompany
        '
        Me.llCompany.AccessibleDescription = "comp_home"
        Me.llCompany.AutoSize = True
        Me.llCompany.Location = New System.Drawing.Point(20, 80)
        Me.llCompany.Name = "llCompany"
        '
        'bOK
        '
        Me.bOK.AccessibleDescription = "ok"
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(262, 110)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(90, 27)
        '
        'About
        '
        Me.AcceptButton = Me.bOK
        Me.ClientSize = New System.Drawing.Size(370, 150)
        Me.Controls.Add(Me.lName)
        Me.Controls.Add(Me.lVer)
        Me.Controls.Add(Me.llCompany)
        Me.Controls.Add(Me.bOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lName As System.Windows.Forms.Label
    Friend WithEvents lVer As System.Windows.Forms.Label
    Friend WithEvents llCompany As System.Windows.Forms.LinkLabel
    Friend WithEvents bOK As System.Windows.Forms.Button
End Class
