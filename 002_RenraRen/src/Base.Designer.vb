<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Base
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
        Me.lbInstancia = New System.Windows.Forms.Label()
        Me.txtInstancia = New System.Windows.Forms.TextBox()
        Me.lbContas = New System.Windows.Forms.Label()
        Me.ListViewContas = New System.Windows.Forms.ListView()
        Me.lbUnidades = New System.Windows.Forms.Label()
        Me.ListViewUnidades = New System.Windows.Forms.ListView()
        Me.lbServicos = New System.Windows.Forms.Label()
        Me.ListViewServicos = New System.Windows.Forms.ListView()
        Me.lbSettings = New System.Windows.Forms.Label()
        Me.ListViewSettings = New System.Windows.Forms.ListView()
        Me.btInserirConta = New System.Windows.Forms.Button()
        Me.btInserirUser = New System.Windows.Forms.Button()
        Me.btAlterarSetting = New System.Windows.Forms.Button()
        Me.btChave = New System.Windows.Forms.Button()
        Me.btAplicarHora = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lbInstancia
        '
        Me.lbInstancia.AutoSize = True
        Me.lbInstancia.Location = New System.Drawing.Point(12, 15)
        Me.lbInstancia.Name = "lbInstancia"
        Me.lbInstancia.Size = New System.Drawing.Size(54, 13)
        Me.lbInstancia.TabIndex = 0
        Me.lbInstancia.Text = "Instância:"
        '
        'txtInstancia
        '
        Me.txtInstancia.Location = New System.Drawing.Point(72, 12)
        Me.txtInstancia.Name = "txtInstancia"
        Me.txtInstancia.ReadOnly = True
        Me.txtInstancia.Size = New System.Drawing.Size(240, 20)
        Me.txtInstancia.TabIndex = 1
        '
        'lbContas
        '
        Me.lbContas.AutoSize = True
        Me.lbContas.Location = New System.Drawing.Point(12, 44)
        Me.lbContas.Name = "lbContas"
        Me.lbContas.Size = New System.Drawing.Size(43, 13)
        Me.lbContas.TabIndex = 2
        Me.lbContas.Text = "Contas:"
        '
        'ListViewContas
        '
        Me.ListViewContas.FullRowSelect = True
        Me.ListViewContas.HideSelection = False
        Me.ListViewContas.Location = New System.Drawing.Point(12, 60)
        Me.ListViewContas.MultiSelect = False
        Me.ListViewContas.Name = "ListViewContas"
        Me.ListViewContas.Size = New System.Drawing.Size(300, 200)
        Me.ListViewContas.TabIndex = 3
        Me.ListViewContas.UseCompatibleStateImageBehavior = False
        Me.ListViewContas.View = System.Windows.Forms.View.Details
        '
        'lbUnidades
        '
        Me.lbUnidades.AutoSize = True
        Me.lbUnidades.Location = New System.Drawing.Point(12, 272)
        Me.lbUnidades.Name = "lbUnidades"
        Me.lbUnidades.Size = New System.Drawing.Size(55, 13)
        Me.lbUnidades.TabIndex = 4
        Me.lbUnidades.Text = "Unidades:"
        '
        'ListViewUnidades
        '
        Me.ListViewUnidades.FullRowSelect = True
        Me.ListViewUnidades.HideSelection = False
        Me.ListViewUnidades.Location = New System.Drawing.Point(12, 288)
        Me.ListViewUnidades.MultiSelect = False
        Me.ListViewUnidades.Name = "ListViewUnidades"
        Me.ListViewUnidades.Size = New System.Drawing.Size(300, 200)
        Me.ListViewUnidades.TabIndex = 5
        Me.ListViewUnidades.UseCompatibleStateImageBehavior = False
        Me.ListViewUnidades.View = System.Windows.Forms.View.Details
        '
        'lbServicos
        '
        Me.lbServicos.AutoSize = True
        Me.lbServicos.Location = New System.Drawing.Point(330, 44)
        Me.lbServicos.Name = "lbServicos"
        Me.lbServicos.Size = New System.Drawing.Size(53, 13)
        Me.lbServicos.TabIndex = 6
        Me.lbServicos.Text = "Serviços:"
        '
        'ListViewServicos
        '
        Me.ListViewServicos.FullRowSelect = True
        Me.ListViewServicos.HideSelection = False
        Me.ListViewServicos.Location = New System.Drawing.Point(330, 60)
        Me.ListViewServicos.MultiSelect = False
        Me.ListViewServicos.Name = "ListViewServicos"
        Me.ListViewServicos.Size = New System.Drawing.Size(560, 200)
        Me.ListViewServicos.TabIndex = 7
        Me.ListViewServicos.UseCompatibleStateImageBehavior = False
        Me.ListViewServicos.View = System.Windows.Forms.View.Details
        '
        'lbSettings
        '
        Me.lbSettings.AutoSize = True
        Me.lbSettings.Location = New System.Drawing.Point(330, 272)
        Me.lbSettings.Name = "lbSettings"
        Me.lbSettings.Size = New System.Drawing.Size(48, 13)
        Me.lbSettings.TabIndex = 8
        Me.lbSettings.Text = "Settings:"
        '
        'ListViewSettings
        '
        Me.ListViewSettings.FullRowSelect = True
        Me.ListViewSettings.HideSelection = False
        Me.ListViewSettings.Location = New System.Drawing.Point(330, 288)
        Me.ListViewSettings.MultiSelect = False
        Me.ListViewSettings.Name = "ListViewSettings"
        Me.ListViewSettings.Size = New System.Drawing.Size(560, 200)
        Me.ListViewSettings.TabIndex = 9
        Me.ListViewSettings.UseCompatibleStateImageBehavior = False
        Me.ListViewSettings.View = System.Windows.Forms.View.Details
        '
        'btInserirConta
        '
        Me.btInserirConta.Location = New System.Drawing.Point(12, 502)
        Me.btInserirConta.Name = "btInserirConta"
        Me.btInserirConta.Size = New System.Drawing.Size(120, 23)
        Me.btInserirConta.TabIndex = 10
        Me.btInserirConta.Text = "Inserir conta"
        Me.btInserirConta.UseVisualStyleBackColor = True
        '
        'btInserirUser
        '
        Me.btInserirUser.Location = New System.Drawing.Point(138, 502)
        Me.btInserirUser.Name = "btInserirUser"
        Me.btInserirUser.Size = New System.Drawing.Size(120, 23)
        Me.btInserirUser.TabIndex = 11
        Me.btInserirUser.Text = "Inserir utilizador"
        Me.btInserirUser.UseVisualStyleBackColor = True
        '
        'btAlterarSetting
        '
        Me.btAlterarSetting.Location = New System.Drawing.Point(330, 502)
        Me.btAlterarSetting.Name = "btAlterarSetting"
        Me.btAlterarSetting.Size = New System.Drawing.Size(120, 23)
        Me.btAlterarSetting.TabIndex = 12
        Me.btAlterarSetting.Text = "Alterar setting"
        Me.btAlterarSetting.UseVisualStyleBackColor = True
        '
        'btChave
        '
        Me.btChave.Location = New System.Drawing.Point(456, 502)
        Me.btChave.Name = "btChave"
        Me.btChave.Size = New System.Drawing.Size(120, 23)
        Me.btChave.TabIndex = 13
        Me.btChave.Text = "Chave"
        Me.btChave.UseVisualStyleBackColor = True
        '
        'btAplicarHora
        '
        Me.btAplicarHora.Location = New System.Drawing.Point(582, 502)
        Me.btAplicarHora.Name = "btAplicarHora"
        Me.btAplicarHora.Size = New System.Drawing.Size(120, 23)
        Me.btAplicarHora.TabIndex = 14
        Me.btAplicarHora.Text = "Aplicar hora"
        Me.btAplicarHora.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'Base
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(902, 537)
        Me.Controls.Add(Me.btAplicarHora)
        Me.Controls.Add(Me.btChave)
        Me.Controls.Add(Me.btAlterarSetting)
        Me.Controls.Add(Me.btInserirUser)
        Me.Controls.Add(Me.btInserirConta)
        Me.Controls.Add(Me.ListViewSettings)
        Me.Controls.Add(Me.lbSettings)
        Me.Controls.Add(Me.ListViewServicos)
        Me.Controls.Add(Me.lbServicos)
        Me.Controls.Add(Me.ListViewUnidades)
        Me.Controls.Add(Me.lbUnidades)
        Me.Controls.Add(Me.ListViewContas)
        Me.Controls.Add(Me.lbContas)
        Me.Controls.Add(Me.txtInstancia)
        Me.Controls.Add(Me.lbInstancia)
        Me.Name = "Base"
        Me.Text = "RenraRen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbInstancia As System.Windows.Forms.Label
    Friend WithEvents txtInstancia As System.Windows.Forms.TextBox
    Friend WithEvents lbContas As System.Windows.Forms.Label
    Friend WithEvents ListViewContas As System.Windows.Forms.ListView
    Friend WithEvents lbUnidades As System.Windows.Forms.Label
    Friend WithEvents ListViewUnidades As System.Windows.Forms.ListView
    Friend WithEvents lbServicos As System.Windows.Forms.Label
    Friend WithEvents ListViewServicos As System.Windows.Forms.ListView
    Friend WithEvents lbSettings As System.Windows.Forms.Label
    Friend WithEvents ListViewSettings As System.Windows.Forms.ListView
    Friend WithEvents btInserirConta As System.Windows.Forms.Button
    Friend WithEvents btInserirUser As System.Windows.Forms.Button
    Friend WithEvents btAlterarSetting As System.Windows.Forms.Button
    Friend WithEvents btChave As System.Windows.Forms.Button
    Friend WithEvents btAplicarHora As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
