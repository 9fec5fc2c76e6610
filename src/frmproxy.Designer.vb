<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmproxy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmproxy))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtproxy = New System.Windows.Forms.TextBox()
        Me.btnproxyOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Proxy list:"
        '
        'txtproxy
        '
        Me.txtproxy.Location = New System.Drawing.Point(23, 52)
        Me.txtproxy.Multiline = True
        Me.txtproxy.Name = "txtproxy"
        Me.txtproxy.Size = New System.Drawing.Size(247, 144)
        Me.txtproxy.TabIndex = 1
        '
        'btnproxyOK
        '
        Me.btnproxyOK.Location = New System.Drawing.Point(104, 227)
        Me.btnproxyOK.Name = "btnproxyOK"
        Me.btnproxyOK.Size = New System.Drawing.Size(75, 23)
        Me.btnproxyOK.TabIndex = 2
        Me.btnproxyOK.Text = "OK"
        Me.btnproxyOK.UseVisualStyleBackColor = True
        '
        'frmproxy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 262)
        Me.Controls.Add(Me.btnproxyOK)
        Me.Controls.Add(Me.txtproxy)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmproxy"
        Me.ShowInTaskbar = False
        Me.Text = "Index Checker-Proxy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtproxy As System.Windows.Forms.TextBox
    Friend WithEvents btnproxyOK As System.Windows.Forms.Button
End Class
