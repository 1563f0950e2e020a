<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Index
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Index))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.pnlScelta = New System.Windows.Forms.Panel
        Me.btn_DM = New System.Windows.Forms.Button
        Me.btnEsc = New System.Windows.Forms.Button
        Me.btn_util = New System.Windows.Forms.Button
        Me.btn_Elab = New System.Windows.Forms.Button
        Me.pnlVers = New System.Windows.Forms.Panel
        Me.lblVers = New System.Windows.Forms.Label
        Me.lblSep = New System.Windows.Forms.Label
        Me.lblRealiz = New System.Windows.Forms.Label
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlScelta.SuspendLayout()
        Me.pnlVers.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(1, -2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(705, 240)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'pnlScelta
        '
        Me.pnlScelta.BackColor = System.Drawing.Color.Transparent
        Me.pnlScelta.Controls.Add(Me.btn_DM)
        Me.pnlScelta.Controls.Add(Me.btnEsc)
        Me.pnlScelta.Controls.Add(Me.btn_util)
        Me.pnlScelta.Controls.Add(Me.btn_Elab)
        Me.pnlScelta.Location = New System.Drawing.Point(1, 245)
        Me.pnlScelta.Name = "pnlScelta"
        Me.pnlScelta.Size = New System.Drawing.Size(705, 217)
        Me.pnlScelta.TabIndex = 23
        '
        'btn_DM
        '
        Me.btn_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_DM.Location = New System.Drawing.Point(255, 60)
        Me.btn_DM.Name = "btn_DM"
        Me.btn_DM.Size = New System.Drawing.Size(221, 32)
        Me.btn_DM.TabIndex = 25
        Me.btn_DM.Text = "Controllo e correzione file DM10"
        Me.btn_DM.UseVisualStyleBackColor = False
        '
        'btnEsc
        '
        Me.btnEsc.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsc.Location = New System.Drawing.Point(255, 176)
        Me.btnEsc.Name = "btnEsc"
        Me.btnEsc.Size = New System.Drawing.Size(221, 32)
        Me.btnEsc.TabIndex = 24
        Me.btnEsc.Text = "Uscita"
        Me.btnEsc.UseVisualStyleBackColor = False
        '
        'btn_util
        '
        Me.btn_util.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_util.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_util.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_util.Location = New System.Drawing.Point(255, 98)
        Me.btn_util.Name = "btn_util"
        Me.btn_util.Size = New System.Drawing.Size(221, 32)
        Me.btn_util.TabIndex = 23
        Me.btn_util.Text = "Utilità"
        Me.btn_util.UseVisualStyleBackColor = False
        '
        'btn_Elab
        '
        Me.btn_Elab.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_Elab.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Elab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_Elab.Location = New System.Drawing.Point(255, 22)
        Me.btn_Elab.Name = "btn_Elab"
        Me.btn_Elab.Size = New System.Drawing.Size(221, 32)
        Me.btn_Elab.TabIndex = 22
        Me.btn_Elab.Text = "Elaborazione"
        Me.btn_Elab.UseVisualStyleBackColor = False
        '
        'pnlVers
        '
        Me.pnlVers.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pnlVers.BackColor = System.Drawing.Color.Transparent
        Me.pnlVers.Controls.Add(Me.lblVers)
        Me.pnlVers.Controls.Add(Me.lblSep)
        Me.pnlVers.Controls.Add(Me.lblRealiz)
        Me.pnlVers.Location = New System.Drawing.Point(1, 467)
        Me.pnlVers.Name = "pnlVers"
        Me.pnlVers.Size = New System.Drawing.Size(705, 86)
        Me.pnlVers.TabIndex = 24
        '
        'lblVers
        '
        Me.lblVers.BackColor = System.Drawing.Color.Transparent
        Me.lblVers.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.lblVers.Location = New System.Drawing.Point(297, 12)
        Me.lblVers.Name = "lblVers"
        Me.lblVers.Size = New System.Drawing.Size(145, 23)
        Me.lblVers.TabIndex = 30
        Me.lblVers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSep
        '
        Me.lblSep.BackColor = System.Drawing.Color.Transparent
        Me.lblSep.Location = New System.Drawing.Point(207, 41)
        Me.lblSep.Name = "lblSep"
        Me.lblSep.Size = New System.Drawing.Size(322, 19)
        Me.lblSep.TabIndex = 31
        Me.lblSep.Text = "_____________________________________________     "
        Me.lblSep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRealiz
        '
        Me.lblRealiz.AutoSize = True
        Me.lblRealiz.BackColor = System.Drawing.Color.Transparent
        Me.lblRealiz.Location = New System.Drawing.Point(146, 65)
        Me.lblRealiz.Name = "lblRealiz"
        Me.lblRealiz.Size = New System.Drawing.Size(449, 13)
        Me.lblRealiz.TabIndex = 29
        Me.lblRealiz.Text = "Realizzazione a cura del centro di progettazione e sviluppo della sede regionale p" & _
            "er il Veneto  "
        '
        'Index
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(713, 555)
        Me.Controls.Add(Me.pnlVers)
        Me.Controls.Add(Me.pnlScelta)
        Me.Controls.Add(Me.PictureBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Index"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato "
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlScelta.ResumeLayout(False)
        Me.pnlVers.ResumeLayout(False)
        Me.pnlVers.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlScelta As System.Windows.Forms.Panel
    Friend WithEvents btn_DM As System.Windows.Forms.Button
    Friend WithEvents btnEsc As System.Windows.Forms.Button
    Friend WithEvents btn_util As System.Windows.Forms.Button
    Friend WithEvents btn_Elab As System.Windows.Forms.Button
    Friend WithEvents pnlVers As System.Windows.Forms.Panel
    Friend WithEvents lblVers As System.Windows.Forms.Label
    Friend WithEvents lblSep As System.Windows.Forms.Label
    Friend WithEvents lblRealiz As System.Windows.Forms.Label
End Class
