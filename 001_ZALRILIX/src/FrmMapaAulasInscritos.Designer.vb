<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMapaAulasInscritos
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMapaAulasInscritos))
        Me.DGinscritos = New System.Windows.Forms.DataGridView()
        Me.DGespera = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LbLimite = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LbInscritos = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LbVagas = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LbNomeAula = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.LbProfessor = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.LbEspera = New System.Windows.Forms.Label()
        Me.Adicionar = New System.Windows.Forms.PictureBox()
        CType(Me.DGinscritos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGespera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.Adicionar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGinscritos
        '
        Me.DGinscritos.AllowUserToAddRows = False
        Me.DGinscritos.AllowUserToDeleteRows = False
        Me.DGinscritos.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DGinscritos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGinscritos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGinscritos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DGinscritos.ColumnHeadersHeight = 30
        Me.DGinscritos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGinscritos.DefaultCellStyle = DataGridViewCellStyle11
        Me.DGinscritos.Location = New System.Drawing.Point(12, 142)
        Me.DGinscritos.MultiSelect = False
        Me.DGinscritos.Name = "DGinscritos"
        Me.DGinscritos.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGinscritos.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGinscritos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGinscritos.Size = New System.Drawing.Size(626, 504)
        Me.DGinscritos.TabIndex = 1
        '
        'DGespera
        '
        Me.DGespera.AllowUserToAddRows = False
        Me.DGespera.AllowUserToDeleteRows = False
        Me.DGespera.AllowUserToResizeRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DGespera.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGespera.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGespera.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DGespera.ColumnHeadersHeight = 30
        Me.DGespera.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGespera.DefaultCellStyle = DataGridViewCellStyle14
        Me.DGespera.Location = New System.Drawing.Point(644, 142)
        Me.DGespera.MultiSelect = False
        Me.DGespera.Name = "DGespera"
        Me.DGespera.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGespera.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DGespera.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGespera.Size = New System.Drawing.Size(429, 504)
        Me.DGespera.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LbLimite)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox1.Location = New System.Drawing.Point(12, 74)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 62)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Limite"
        '
        'LbLimite
        '
        Me.LbLimite.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbLimite.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbLimite.Location = New System.Drawing.Point(6, 20)
        Me.LbLimite.Name = "LbLimite"
        Me.LbLimite.Size = New System.Drawing.Size(138, 27)
        Me.LbLimite.TabIndex = 1
        Me.LbLimite.Text = "16"
        Me.LbLimite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LbInscritos)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox2.Location = New System.Drawing.Point(172, 74)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 62)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Inscritos"
        '
        'LbInscritos
        '
        Me.LbInscritos.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbInscritos.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbInscritos.Location = New System.Drawing.Point(6, 20)
        Me.LbInscritos.Name = "LbInscritos"
        Me.LbInscritos.Size = New System.Drawing.Size(138, 27)
        Me.LbInscritos.TabIndex = 2
        Me.LbInscritos.Text = "15"
        Me.LbInscritos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LbVagas)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox3.Location = New System.Drawing.Point(328, 74)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(150, 62)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Vagas"
        '
        'LbVagas
        '
        Me.LbVagas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbVagas.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbVagas.Location = New System.Drawing.Point(6, 20)
        Me.LbVagas.Name = "LbVagas"
        Me.LbVagas.Size = New System.Drawing.Size(138, 27)
        Me.LbVagas.TabIndex = 5
        Me.LbVagas.Text = "1"
        Me.LbVagas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LbNomeAula)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(310, 62)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Aula"
        '
        'LbNomeAula
        '
        Me.LbNomeAula.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbNomeAula.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbNomeAula.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LbNomeAula.Location = New System.Drawing.Point(6, 20)
        Me.LbNomeAula.Name = "LbNomeAula"
        Me.LbNomeAula.Size = New System.Drawing.Size(298, 27)
        Me.LbNomeAula.TabIndex = 2
        Me.LbNomeAula.Text = "BodyCombat"
        Me.LbNomeAula.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LbProfessor)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox5.Location = New System.Drawing.Point(328, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(310, 62)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Professor"
        '
        'LbProfessor
        '
        Me.LbProfessor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbProfessor.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbProfessor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LbProfessor.Location = New System.Drawing.Point(6, 20)
        Me.LbProfessor.Name = "LbProfessor"
        Me.LbProfessor.Size = New System.Drawing.Size(298, 27)
        Me.LbProfessor.TabIndex = 2
        Me.LbProfessor.Text = "Sofia"
        Me.LbProfessor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.LbEspera)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Gray
        Me.GroupBox6.Location = New System.Drawing.Point(644, 74)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(150, 62)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Lista de Espera"
        '
        'LbEspera
        '
        Me.LbEspera.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbEspera.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.LbEspera.Location = New System.Drawing.Point(6, 20)
        Me.LbEspera.Name = "LbEspera"
        Me.LbEspera.Size = New System.Drawing.Size(138, 27)
        Me.LbEspera.TabIndex = 5
        Me.LbEspera.Text = "1"
        Me.LbEspera.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Adicionar
        '
        Me.Adicionar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Adicionar.Image = CType(resources.GetObject("Adicionar.Image"), System.Drawing.Image)
        Me.Adicionar.Location = New System.Drawing.Point(1033, 96)
        Me.Adicionar.Name = "Adicionar"
        Me.Adicionar.Size = New System.Drawing.Size(40, 40)
        Me.Adicionar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Adicionar.TabIndex = 10
        Me.Adicionar.TabStop = False
        '
        'FrmMapaAulasInscritos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1085, 658)
        Me.Controls.Add(Me.Adicionar)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGespera)
        Me.Controls.Add(Me.DGinscritos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMapaAulasInscritos"
        Me.Text = "Inscritos"
        CType(Me.DGinscritos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGespera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.Adicionar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGinscritos As DataGridView
    Friend WithEvents DGespera As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents LbLimite As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents LbInscritos As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents LbVagas As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents LbNomeAula As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents LbProfessor As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents LbEspera As Label
    Friend WithEvents Adicionar As PictureBox
End Class
