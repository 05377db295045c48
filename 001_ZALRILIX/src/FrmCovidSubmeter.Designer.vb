<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCovidSubmeter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCovidSubmeter))
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.CheckBoxConfirma = New System.Windows.Forms.CheckBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PictureOpen = New System.Windows.Forms.PictureBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.DataValidade = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btCancelar
        '
        Me.btCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(122,Byte),Integer), CType(CType(204,Byte),Integer))
        Me.btCancelar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btCancelar.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
        Me.btCancelar.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.btCancelar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btCancelar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btCancelar.Location = New System.Drawing.Point(337, 279)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(118, 42)
        Me.btCancelar.TabIndex = 4
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.UseVisualStyleBackColor = false
        '
        'btOk
        '
        Me.btOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(122,Byte),Integer), CType(CType(204,Byte),Integer))
        Me.btOk.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btOk.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btOk.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
        Me.btOk.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.btOk.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btOk.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btOk.Location = New System.Drawing.Point(461, 279)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(118, 42)
        Me.btOk.TabIndex = 3
        Me.btOk.Text = "Ok"
        Me.btOk.UseVisualStyleBackColor = false
        '
        'CheckBoxConfirma
        '
        Me.CheckBoxConfirma.AutoSize = true
        Me.CheckBoxConfirma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.CheckBoxConfirma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.CheckBoxConfirma.Location = New System.Drawing.Point(39, 96)
        Me.CheckBoxConfirma.Name = "CheckBoxConfirma"
        Me.CheckBoxConfirma.Size = New System.Drawing.Size(176, 20)
        Me.CheckBoxConfirma.TabIndex = 6
        Me.CheckBoxConfirma.Text = "Certificado Verificado"
        Me.CheckBoxConfirma.UseVisualStyleBackColor = true
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.RichTextBox1.Location = New System.Drawing.Point(39, 41)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = true
        Me.RichTextBox1.Size = New System.Drawing.Size(444, 55)
        Me.RichTextBox1.TabIndex = 8
        Me.RichTextBox1.Text = "Valide o certificado do cliente utilizando a APP Passe Covid." & Global.Microsoft.VisualBasic.ChrW(10) & "Se informar como " &
    "válido, confirme abaixo e click ok."
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(39, 208)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(126, 36)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Procurar..."
        Me.Button1.UseVisualStyleBackColor = true
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PictureOpen
        '
        Me.PictureOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureOpen.Image = CType(resources.GetObject("PictureOpen.Image"), System.Drawing.Image)
        Me.PictureOpen.Location = New System.Drawing.Point(175, 208)
        Me.PictureOpen.Name = "PictureOpen"
        Me.PictureOpen.Size = New System.Drawing.Size(36, 36)
        Me.PictureOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureOpen.TabIndex = 15
        Me.PictureOpen.TabStop = false
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RichTextBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.RichTextBox2.Location = New System.Drawing.Point(38, 139)
        Me.RichTextBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = true
        Me.RichTextBox2.Size = New System.Drawing.Size(444, 60)
        Me.RichTextBox2.TabIndex = 12
        Me.RichTextBox2.Text = "Se desejar pode também arquivar o certificado do cliente, procurando o ficheiro n"& _
    "o botão abaixo."
        '
        'DataValidade
        '
        Me.DataValidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.DataValidade.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataValidade.Location = New System.Drawing.Point(337, 94)
        Me.DataValidade.MaxDate = New Date(2040, 12, 31, 0, 0, 0, 0)
        Me.DataValidade.MinDate = New Date(2021, 8, 1, 0, 0, 0, 0)
        Me.DataValidade.Name = "DataValidade"
        Me.DataValidade.Size = New System.Drawing.Size(94, 22)
        Me.DataValidade.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.Label1.Location = New System.Drawing.Point(258, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Validade:"
        '
        'FrmCovidSubmeter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 333)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataValidade)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.PictureOpen)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.CheckBoxConfirma)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "FrmCovidSubmeter"
        Me.Text = "Submeter Certificado Covid"
        Me.TopMost = true
        CType(Me.PictureOpen, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents btCancelar As Button
    Friend WithEvents btOk As Button
    Friend WithEvents CheckBoxConfirma As CheckBox
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents PictureOpen As PictureBox
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents DataValidade As DateTimePicker
    Friend WithEvents Label1 As Label
End Class
