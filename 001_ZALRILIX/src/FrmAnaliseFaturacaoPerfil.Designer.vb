<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnaliseFaturacaoPerfil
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
        Me.TreePerfis = New System.Windows.Forms.TreeView()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureColocaVisto = New System.Windows.Forms.PictureBox()
        Me.PictureRetiraVisto = New System.Windows.Forms.PictureBox()
        Me.PictureSemPerfis = New System.Windows.Forms.PictureBox()
        Me.BtnAplicar = New System.Windows.Forms.Button()
        CType(Me.PictureColocaVisto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureRetiraVisto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureSemPerfis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreePerfis
        '
        Me.TreePerfis.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.TreePerfis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreePerfis.CheckBoxes = True
        Me.TreePerfis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreePerfis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.TreePerfis.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TreePerfis.Location = New System.Drawing.Point(15, 39)
        Me.TreePerfis.Name = "TreePerfis"
        Me.TreePerfis.Size = New System.Drawing.Size(343, 165)
        Me.TreePerfis.TabIndex = 20
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(12, 14)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 16)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Perfil:"
        '
        'PictureColocaVisto
        '
        Me.PictureColocaVisto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureColocaVisto.Image = My.Resources.Resources.Verificar
        Me.PictureColocaVisto.Location = New System.Drawing.Point(342, 17)
        Me.PictureColocaVisto.Name = "PictureColocaVisto"
        Me.PictureColocaVisto.Size = New System.Drawing.Size(16, 16)
        Me.PictureColocaVisto.TabIndex = 19
        Me.PictureColocaVisto.TabStop = False
        '
        'PictureRetiraVisto
        '
        Me.PictureRetiraVisto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureRetiraVisto.Image = My.Resources.Resources.Circulo_cruzado
        Me.PictureRetiraVisto.Location = New System.Drawing.Point(320, 17)
        Me.PictureRetiraVisto.Name = "PictureRetiraVisto"
        Me.PictureRetiraVisto.Size = New System.Drawing.Size(16, 16)
        Me.PictureRetiraVisto.TabIndex = 18
        Me.PictureRetiraVisto.TabStop = False
        '
        'PictureSemPerfis
        '
        Me.PictureSemPerfis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureSemPerfis.Image = My.Resources.Resources.Exclamacao
        Me.PictureSemPerfis.Location = New System.Drawing.Point(285, 17)
        Me.PictureSemPerfis.Name = "PictureSemPerfis"
        Me.PictureSemPerfis.Size = New System.Drawing.Size(16, 16)
        Me.PictureSemPerfis.TabIndex = 22
        Me.PictureSemPerfis.TabStop = False
        Me.PictureSemPerfis.Visible = False
        '
        'BtnAplicar
        '
        Me.BtnAplicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnAplicar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnAplicar.Location = New System.Drawing.Point(490, 183)
        Me.BtnAplicar.Name = "BtnAplicar"
        Me.BtnAplicar.Size = New System.Drawing.Size(80, 26)
        Me.BtnAplicar.TabIndex = 23
        Me.BtnAplicar.Text = "Aplicar"
        Me.BtnAplicar.UseVisualStyleBackColor = True
        '
        'FrmAnaliseFaturacaoPerfil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 221)
        Me.Controls.Add(Me.BtnAplicar)
        Me.Controls.Add(Me.TreePerfis)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.PictureColocaVisto)
        Me.Controls.Add(Me.PictureRetiraVisto)
        Me.Controls.Add(Me.PictureSemPerfis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnaliseFaturacaoPerfil"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Filtrar por Perfil atribuído ao cliente atualmente"
        CType(Me.PictureColocaVisto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureRetiraVisto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureSemPerfis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreePerfis As TreeView
    Friend WithEvents Label20 As Label
    Friend WithEvents PictureColocaVisto As PictureBox
    Friend WithEvents PictureRetiraVisto As PictureBox
    Friend WithEvents PictureSemPerfis As PictureBox
    Friend WithEvents BtnAplicar As Button
End Class
