<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmain))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnproxy = New System.Windows.Forms.Button()
        Me.btncheck = New System.Windows.Forms.Button()
        Me.txtnotindexed = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtindexed = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbbing = New System.Windows.Forms.RadioButton()
        Me.rbyahoo = New System.Windows.Forms.RadioButton()
        Me.rbgoogle = New System.Windows.Forms.RadioButton()
        Me.txttocheck = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnproxy)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btncheck)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtnotindexed)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtindexed)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbbing)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbyahoo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbgoogle)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txttocheck)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer1.Size = New System.Drawing.Size(821, 547)
        Me.SplitContainer1.SplitterDistance = 394
        Me.SplitContainer1.TabIndex = 0
        '
        'btnproxy
        '
        Me.btnproxy.Location = New System.Drawing.Point(273, 226)
        Me.btnproxy.Name = "btnproxy"
        Me.btnproxy.Size = New System.Drawing.Size(75, 23)
        Me.btnproxy.TabIndex = 6
        Me.btnproxy.Text = "Proxy"
        Me.btnproxy.UseVisualStyleBackColor = True
        '
        'btncheck
        '
        Me.btncheck.Location = New System.Drawing.Point(273, 184)
        Me.btncheck.Name = "btncheck"
        Me.btncheck.Size = New System.Drawing.Size(75, 23)
        Me.btncheck.TabIndex = 5
        Me.btncheck.Text = "Check"
        Me.btncheck.UseVisualStyleBackColor = True
        '
        'txtnotindexed
        '
        Me.txtnotindexed.Location = New System.Drawing.Point(37, 407)
        Me.txtnotindexed.Multiline = True
        Me.txtnotindexed.Name = "txtnotindexed"
        Me.txtnotindexed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtnotindexed.Size = New System.Drawing.Size(311, 117)
        Me.txtnotindexed.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 391)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Not indexed:"
        '
        'txtindexed
        '
        Me.txtindexed.Location = New System.Drawing.Point(37, 255)
        Me.txtindexed.Multiline = True
        Me.txtindexed.Name = "txtindexed"
        Me.txtindexed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtindexed.Size = New System.Drawing.Size(311, 117)
        Me.txtindexed.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 239)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Indexed:"
        '
        'rbbing
        '
        Me.rbbing.AutoSize = True
        Me.rbbing.Location = New System.Drawing.Point(190, 202)
        Me.rbbing.Name = "rbbing"
        Me.rbbing.Size = New System.Drawing.Size(46, 17)
        Me.rbbing.TabIndex = 4
        Me.rbbing.TabStop = True
        Me.rbbing.Text = "Bing"
        Me.rbbing.UseVisualStyleBackColor = True
        '
        'rbyahoo
        '
        Me.rbyahoo.AutoSize = True
        Me.rbyahoo.Location = New System.Drawing.Point(112, 202)
        Me.rbyahoo.Name = "rbyahoo"
        Me.rbyahoo.Size = New System.Drawing.Size(56, 17)
        Me.rbyahoo.TabIndex = 3
        Me.rbyahoo.TabStop = True
        Me.rbyahoo.Text = "Yahoo"
        Me.rbyahoo.UseVisualStyleBackColor = True
        '
        'rbgoogle
        '
        Me.rbgoogle.AutoSize = True
        Me.rbgoogle.Checked = True
        Me.rbgoogle.Location = New System.Drawing.Point(37, 202)
        Me.rbgoogle.Name = "rbgoogle"
        Me.rbgoogle.Size = New System.Drawing.Size(59, 17)
        Me.rbgoogle.TabIndex = 2
        Me.rbgoogle.TabStop = True
        Me.rbgoogle.Text = "Google"
        Me.rbgoogle.UseVisualStyleBackColor = True
        '
        'txttocheck
        '
        Me.txttocheck.Location = New System.Drawing.Point(35, 34)
        Me.txttocheck.Multiline = True
        Me.txttocheck.Name = "txttocheck"
        Me.txttocheck.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txttocheck.Size = New System.Drawing.Size(315, 144)
        Me.txttocheck.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Copy your URLs here:"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(423, 547)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.Url = New System.Uri("http://www.indexsite.example/thank-you-for-using-index-checker/", System.UriKind.Absolute)
        '
        'frmmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 547)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmmain"
        Me.Text = "Index Checker V0.3.1b"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnproxy As System.Windows.Forms.Button
    Friend WithEvents btncheck As System.Windows.Forms.Button
    Friend WithEvents txtnotindexed As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtindexed As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbbing As System.Windows.Forms.RadioButton
    Friend WithEvents rbyahoo As System.Windows.Forms.RadioButton
    Friend WithEvents rbgoogle As System.Windows.Forms.RadioButton
    Friend WithEvents txttocheck As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser

End Class
