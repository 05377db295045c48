<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnaliseFaturacaoColab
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
        Me.ComboOperador = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboProfessores = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboComerciais = New System.Windows.Forms.ComboBox()
        Me.ComboGestorCliente = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BtnAplicar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ComboOperador
        '
        Me.ComboOperador.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ComboOperador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboOperador.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboOperador.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboOperador.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.ComboOperador.FormattingEnabled = True
        Me.ComboOperador.Location = New System.Drawing.Point(32, 198)
        Me.ComboOperador.Name = "ComboOperador"
        Me.ComboOperador.Size = New System.Drawing.Size(257, 24)
        Me.ComboOperador.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(32, 178)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Operador:"
        '
        'ComboProfessores
        '
        Me.ComboProfessores.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ComboProfessores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboProfessores.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboProfessores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboProfessores.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.ComboProfessores.FormattingEnabled = True
        Me.ComboProfessores.Location = New System.Drawing.Point(32, 145)
        Me.ComboProfessores.Name = "ComboProfessores"
        Me.ComboProfessores.Size = New System.Drawing.Size(257, 24)
        Me.ComboProfessores.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(32, 72)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 16)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Comercial:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(32, 125)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 16)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Professor:"
        '
        'ComboComerciais
        '
        Me.ComboComerciais.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ComboComerciais.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboComerciais.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboComerciais.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboComerciais.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.ComboComerciais.FormattingEnabled = True
        Me.ComboComerciais.Location = New System.Drawing.Point(32, 92)
        Me.ComboComerciais.Name = "ComboComerciais"
        Me.ComboComerciais.Size = New System.Drawing.Size(257, 24)
        Me.ComboComerciais.TabIndex = 1
        '
        'ComboGestorCliente
        '
        Me.ComboGestorCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ComboGestorCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboGestorCliente.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboGestorCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboGestorCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.ComboGestorCliente.FormattingEnabled = True
        Me.ComboGestorCliente.Location = New System.Drawing.Point(32, 39)
        Me.ComboGestorCliente.Name = "ComboGestorCliente"
        Me.ComboGestorCliente.Size = New System.Drawing.Size(257, 24)
        Me.ComboGestorCliente.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(32, 19)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(113, 16)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "Gestor de Cliente:"
        '
        'BtnAplicar
        '
        Me.BtnAplicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAplicar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnAplicar.Location = New System.Drawing.Point(508, 232)
        Me.BtnAplicar.Name = "BtnAplicar"
        Me.BtnAplicar.Size = New System.Drawing.Size(80, 26)
        Me.BtnAplicar.TabIndex = 28
        Me.BtnAplicar.Text = "Aplicar"
        Me.BtnAplicar.UseVisualStyleBackColor = True
        '
        'FrmAnaliseFaturacaoColab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 270)
        Me.Controls.Add(Me.BtnAplicar)
        Me.Controls.Add(Me.ComboOperador)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboProfessores)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.ComboComerciais)
        Me.Controls.Add(Me.ComboGestorCliente)
        Me.Controls.Add(Me.Label17)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnaliseFaturacaoColab"
        Me.Text = "Filtrar por Colaborador atribuído ao cliente no momento da venda"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboOperador As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboProfessores As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboComerciais As System.Windows.Forms.ComboBox
    Friend WithEvents ComboGestorCliente As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BtnAplicar As System.Windows.Forms.Button
End Class
