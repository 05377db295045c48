<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMapaAulasFiltros
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMapaAulasFiltros))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TreeAulas = New System.Windows.Forms.TreeView()
        Me.TreeProfessores = New System.Windows.Forms.TreeView()
        Me.TreeLocais = New System.Windows.Forms.TreeView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SemVisto3 = New System.Windows.Forms.PictureBox()
        Me.ComVisto3 = New System.Windows.Forms.PictureBox()
        Me.SemVisto1 = New System.Windows.Forms.PictureBox()
        Me.ComVisto1 = New System.Windows.Forms.PictureBox()
        Me.SemVisto2 = New System.Windows.Forms.PictureBox()
        Me.ComVisto2 = New System.Windows.Forms.PictureBox()
        CType(Me.SemVisto3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComVisto3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SemVisto1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComVisto1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SemVisto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComVisto2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(731, 231)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 25)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Aplicar..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TreeAulas
        '
        Me.TreeAulas.CheckBoxes = True
        Me.TreeAulas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeAulas.Location = New System.Drawing.Point(10, 38)
        Me.TreeAulas.Name = "TreeAulas"
        Me.TreeAulas.Size = New System.Drawing.Size(208, 218)
        Me.TreeAulas.TabIndex = 10
        '
        'TreeProfessores
        '
        Me.TreeProfessores.CheckBoxes = True
        Me.TreeProfessores.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeProfessores.Location = New System.Drawing.Point(232, 38)
        Me.TreeProfessores.Name = "TreeProfessores"
        Me.TreeProfessores.Size = New System.Drawing.Size(208, 218)
        Me.TreeProfessores.TabIndex = 11
        '
        'TreeLocais
        '
        Me.TreeLocais.CheckBoxes = True
        Me.TreeLocais.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeLocais.Location = New System.Drawing.Point(454, 38)
        Me.TreeLocais.Name = "TreeLocais"
        Me.TreeLocais.Size = New System.Drawing.Size(208, 218)
        Me.TreeLocais.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(10, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Aulas:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(232, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Professores:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(454, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Locais:"
        '
        'SemVisto3
        '
        Me.SemVisto3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SemVisto3.Image = CType(resources.GetObject("SemVisto3.Image"), System.Drawing.Image)
        Me.SemVisto3.Location = New System.Drawing.Point(644, 12)
        Me.SemVisto3.Name = "SemVisto3"
        Me.SemVisto3.Size = New System.Drawing.Size(24, 24)
        Me.SemVisto3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.SemVisto3.TabIndex = 13
        Me.SemVisto3.TabStop = False
        '
        'ComVisto3
        '
        Me.ComVisto3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ComVisto3.Image = CType(resources.GetObject("ComVisto3.Image"), System.Drawing.Image)
        Me.ComVisto3.Location = New System.Drawing.Point(620, 12)
        Me.ComVisto3.Name = "ComVisto3"
        Me.ComVisto3.Size = New System.Drawing.Size(24, 24)
        Me.ComVisto3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ComVisto3.TabIndex = 14
        Me.ComVisto3.TabStop = False
        '
        'SemVisto1
        '
        Me.SemVisto1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SemVisto1.Image = CType(resources.GetObject("SemVisto1.Image"), System.Drawing.Image)
        Me.SemVisto1.Location = New System.Drawing.Point(200, 12)
        Me.SemVisto1.Name = "SemVisto1"
        Me.SemVisto1.Size = New System.Drawing.Size(24, 24)
        Me.SemVisto1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.SemVisto1.TabIndex = 15
        Me.SemVisto1.TabStop = False
        '
        'ComVisto1
        '
        Me.ComVisto1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ComVisto1.Image = CType(resources.GetObject("ComVisto1.Image"), System.Drawing.Image)
        Me.ComVisto1.Location = New System.Drawing.Point(176, 12)
        Me.ComVisto1.Name = "ComVisto1"
        Me.ComVisto1.Size = New System.Drawing.Size(24, 24)
        Me.ComVisto1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ComVisto1.TabIndex = 16
        Me.ComVisto1.TabStop = False
        '
        'SemVisto2
        '
        Me.SemVisto2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SemVisto2.Image = CType(resources.GetObject("SemVisto2.Image"), System.Drawing.Image)
        Me.SemVisto2.Location = New System.Drawing.Point(422, 12)
        Me.SemVisto2.Name = "SemVisto2"
        Me.SemVisto2.Size = New System.Drawing.Size(24, 24)
        Me.SemVisto2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.SemVisto2.TabIndex = 17
        Me.SemVisto2.TabStop = False
        '
        'ComVisto2
        '
        Me.ComVisto2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ComVisto2.Image = CType(resources.GetObject("ComVisto2.Image"), System.Drawing.Image)
        Me.ComVisto2.Location = New System.Drawing.Point(398, 12)
        Me.ComVisto2.Name = "ComVisto2"
        Me.ComVisto2.Size = New System.Drawing.Size(24, 24)
        Me.ComVisto2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ComVisto2.TabIndex = 18
        Me.ComVisto2.TabStop = False
        '
        'FrmMapaAulasFiltros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(833, 267)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.SemVisto3)
        Me.Controls.Add(Me.ComVisto3)
        Me.Controls.Add(Me.SemVisto1)
        Me.Controls.Add(Me.ComVisto1)
        Me.Controls.Add(Me.SemVisto2)
        Me.Controls.Add(Me.ComVisto2)
        Me.Controls.Add(Me.TreeLocais)
        Me.Controls.Add(Me.TreeProfessores)
        Me.Controls.Add(Me.TreeAulas)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMapaAulasFiltros"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Filtros..."
        Me.TopMost = True
        CType(Me.SemVisto3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComVisto3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SemVisto1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComVisto1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SemVisto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComVisto2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents TreeAulas As TreeView
    Friend WithEvents TreeProfessores As TreeView
    Friend WithEvents TreeLocais As TreeView
    Friend WithEvents ComVisto2 As PictureBox
    Friend WithEvents SemVisto2 As PictureBox
    Friend WithEvents SemVisto1 As PictureBox
    Friend WithEvents ComVisto1 As PictureBox
    Friend WithEvents SemVisto3 As PictureBox
    Friend WithEvents ComVisto3 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
