<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInserirUser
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
        Me.btOk = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lbNome = New System.Windows.Forms.Label()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lbPwd = New System.Windows.Forms.Label()
        Me.TreeProdutos = New System.Windows.Forms.TreeView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btOk
        '
        Me.btOk.Location = New System.Drawing.Point(571, 315)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(75, 23)
        Me.btOk.TabIndex = 0
        Me.btOk.Text = "Ok"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(131, 76)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(259, 20)
        Me.txtNome.TabIndex = 1
        '
        'lbNome
        '
        Me.lbNome.AutoSize = True
        Me.lbNome.Location = New System.Drawing.Point(87, 79)
        Me.lbNome.Name = "lbNome"
        Me.lbNome.Size = New System.Drawing.Size(38, 13)
        Me.lbNome.TabIndex = 2
        Me.lbNome.Text = "Nome:"
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(131, 103)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(259, 20)
        Me.txtLogin.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(87, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Login:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(131, 129)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(259, 20)
        Me.txtPassword.TabIndex = 5
        '
        'lbPwd
        '
        Me.lbPwd.AutoSize = True
        Me.lbPwd.Location = New System.Drawing.Point(69, 132)
        Me.lbPwd.Name = "lbPwd"
        Me.lbPwd.Size = New System.Drawing.Size(56, 13)
        Me.lbPwd.TabIndex = 6
        Me.lbPwd.Text = "Password:"
        '
        'TreeProdutos
        '
        Me.TreeProdutos.CheckBoxes = True
        Me.TreeProdutos.Location = New System.Drawing.Point(131, 192)
        Me.TreeProdutos.Name = "TreeProdutos"
        Me.TreeProdutos.Size = New System.Drawing.Size(315, 129)
        Me.TreeProdutos.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Produtos:"
        '
        'frmInserirUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(658, 350)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TreeProdutos)
        Me.Controls.Add(Me.lbPwd)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLogin)
        Me.Controls.Add(Me.lbNome)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.btOk)
        Me.Name = "frmInserirUser"
        Me.Text = "frmInserirUser"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btOk As Button
    Friend WithEvents txtNome As TextBox
    Friend WithEvents lbNome As Label
    Friend WithEvents txtLogin As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lbPwd As Label
    Friend WithEvents TreeProdutos As TreeView
    Friend WithEvents Label2 As Label
End Class
