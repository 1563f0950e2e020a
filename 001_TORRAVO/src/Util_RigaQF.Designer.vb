<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_RigaQF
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_RigaQF))
        Me.txtNumOre = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlTipo = New System.Windows.Forms.Panel
        Me.rbtOrdinaria = New System.Windows.Forms.RadioButton
        Me.rbtStraordinaria = New System.Windows.Forms.RadioButton
        Me.txtNumAut = New System.Windows.Forms.TextBox
        Me.LBLAutorizzazione = New System.Windows.Forms.Label
        Me.pnlErr = New System.Windows.Forms.Panel
        Me.lblTestaErr = New System.Windows.Forms.Label
        Me.dgErrori = New System.Windows.Forms.DataGridView
        Me.btnElimina = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnESC = New System.Windows.Forms.Button
        Me.btnOKHelp = New System.Windows.Forms.Button
        Me.lblHelpErr = New System.Windows.Forms.Label
        Me.lblTitHelp = New System.Windows.Forms.Label
        Me.pnlErrHelp = New System.Windows.Forms.Panel
        Me.btnContinua = New System.Windows.Forms.Button
        Me.pnlTipo.SuspendLayout()
        Me.pnlErr.SuspendLayout()
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlErrHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNumOre
        '
        Me.txtNumOre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtNumOre.Location = New System.Drawing.Point(423, 60)
        Me.txtNumOre.MaxLength = 6
        Me.txtNumOre.Name = "txtNumOre"
        Me.txtNumOre.Size = New System.Drawing.Size(123, 20)
        Me.txtNumOre.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(342, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 22)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Numero ore:"
        '
        'pnlTipo
        '
        Me.pnlTipo.Controls.Add(Me.rbtOrdinaria)
        Me.pnlTipo.Controls.Add(Me.rbtStraordinaria)
        Me.pnlTipo.Location = New System.Drawing.Point(8, 51)
        Me.pnlTipo.Name = "pnlTipo"
        Me.pnlTipo.Size = New System.Drawing.Size(311, 35)
        Me.pnlTipo.TabIndex = 12
        '
        'rbtOrdinaria
        '
        Me.rbtOrdinaria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rbtOrdinaria.Location = New System.Drawing.Point(8, 3)
        Me.rbtOrdinaria.Name = "rbtOrdinaria"
        Me.rbtOrdinaria.Size = New System.Drawing.Size(117, 24)
        Me.rbtOrdinaria.TabIndex = 2
        Me.rbtOrdinaria.Text = "CIG Ordinaria"
        '
        'rbtStraordinaria
        '
        Me.rbtStraordinaria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rbtStraordinaria.Location = New System.Drawing.Point(167, 7)
        Me.rbtStraordinaria.Name = "rbtStraordinaria"
        Me.rbtStraordinaria.Size = New System.Drawing.Size(129, 19)
        Me.rbtStraordinaria.TabIndex = 3
        Me.rbtStraordinaria.Text = "CIG Straordinaria"
        '
        'txtNumAut
        '
        Me.txtNumAut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtNumAut.Location = New System.Drawing.Point(148, 20)
        Me.txtNumAut.MaxLength = 12
        Me.txtNumAut.Name = "txtNumAut"
        Me.txtNumAut.Size = New System.Drawing.Size(135, 20)
        Me.txtNumAut.TabIndex = 1
        '
        'LBLAutorizzazione
        '
        Me.LBLAutorizzazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LBLAutorizzazione.Location = New System.Drawing.Point(12, 20)
        Me.LBLAutorizzazione.Name = "LBLAutorizzazione"
        Me.LBLAutorizzazione.Size = New System.Drawing.Size(134, 24)
        Me.LBLAutorizzazione.TabIndex = 8
        Me.LBLAutorizzazione.Text = "N. autorizzazione CIG:"
        '
        'pnlErr
        '
        Me.pnlErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErr.Controls.Add(Me.lblTestaErr)
        Me.pnlErr.Controls.Add(Me.dgErrori)
        Me.pnlErr.Location = New System.Drawing.Point(1, 92)
        Me.pnlErr.Name = "pnlErr"
        Me.pnlErr.Size = New System.Drawing.Size(575, 92)
        Me.pnlErr.TabIndex = 185
        Me.pnlErr.Visible = False
        '
        'lblTestaErr
        '
        Me.lblTestaErr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTestaErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTestaErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.lblTestaErr.Location = New System.Drawing.Point(0, -1)
        Me.lblTestaErr.Name = "lblTestaErr"
        Me.lblTestaErr.Size = New System.Drawing.Size(574, 20)
        Me.lblTestaErr.TabIndex = 161
        Me.lblTestaErr.Text = "Errori relativi alla riga Quadro FD"
        Me.lblTestaErr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgErrori
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErrori.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgErrori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgErrori.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgErrori.Location = New System.Drawing.Point(-1, 18)
        Me.dgErrori.MultiSelect = False
        Me.dgErrori.Name = "dgErrori"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErrori.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgErrori.Size = New System.Drawing.Size(575, 73)
        Me.dgErrori.TabIndex = 159
        '
        'btnElimina
        '
        Me.btnElimina.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnElimina.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnElimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnElimina.Location = New System.Drawing.Point(289, 193)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(81, 23)
        Me.btnElimina.TabIndex = 188
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(492, 193)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 23)
        Me.btnOK.TabIndex = 186
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnESC
        '
        Me.btnESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnESC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnESC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnESC.Location = New System.Drawing.Point(219, 193)
        Me.btnESC.Name = "btnESC"
        Me.btnESC.Size = New System.Drawing.Size(64, 23)
        Me.btnESC.TabIndex = 187
        Me.btnESC.Text = "Uscita"
        Me.btnESC.UseVisualStyleBackColor = False
        '
        'btnOKHelp
        '
        Me.btnOKHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOKHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOKHelp.Location = New System.Drawing.Point(490, 101)
        Me.btnOKHelp.Name = "btnOKHelp"
        Me.btnOKHelp.Size = New System.Drawing.Size(49, 19)
        Me.btnOKHelp.TabIndex = 159
        Me.btnOKHelp.Text = "OK"
        Me.btnOKHelp.UseVisualStyleBackColor = False
        '
        'lblHelpErr
        '
        Me.lblHelpErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.lblHelpErr.Location = New System.Drawing.Point(5, 23)
        Me.lblHelpErr.Name = "lblHelpErr"
        Me.lblHelpErr.Size = New System.Drawing.Size(496, 67)
        Me.lblHelpErr.TabIndex = 3
        Me.lblHelpErr.Text = "Label17"
        '
        'lblTitHelp
        '
        Me.lblTitHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitHelp.Location = New System.Drawing.Point(-1, -1)
        Me.lblTitHelp.Name = "lblTitHelp"
        Me.lblTitHelp.Size = New System.Drawing.Size(575, 20)
        Me.lblTitHelp.TabIndex = 160
        Me.lblTitHelp.Text = "Codice errore: "
        Me.lblTitHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlErrHelp
        '
        Me.pnlErrHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErrHelp.Controls.Add(Me.lblHelpErr)
        Me.pnlErrHelp.Controls.Add(Me.lblTitHelp)
        Me.pnlErrHelp.Controls.Add(Me.btnOKHelp)
        Me.pnlErrHelp.Location = New System.Drawing.Point(1, 92)
        Me.pnlErrHelp.Name = "pnlErrHelp"
        Me.pnlErrHelp.Size = New System.Drawing.Size(575, 132)
        Me.pnlErrHelp.TabIndex = 168
        Me.pnlErrHelp.Visible = False
        '
        'btnContinua
        '
        Me.btnContinua.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnContinua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinua.Location = New System.Drawing.Point(391, 193)
        Me.btnContinua.Name = "btnContinua"
        Me.btnContinua.Size = New System.Drawing.Size(76, 23)
        Me.btnContinua.TabIndex = 189
        Me.btnContinua.Text = "Forza"
        Me.btnContinua.UseVisualStyleBackColor = False
        Me.btnContinua.Visible = False
        '
        'Util_RigaQF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(579, 228)
        Me.Controls.Add(Me.pnlErrHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlErr)
        Me.Controls.Add(Me.btnContinua)
        Me.Controls.Add(Me.txtNumOre)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.pnlTipo)
        Me.Controls.Add(Me.btnESC)
        Me.Controls.Add(Me.txtNumAut)
        Me.Controls.Add(Me.LBLAutorizzazione)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Util_RigaQF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato           Gestione codice quadro F"
        Me.pnlTipo.ResumeLayout(False)
        Me.pnlErr.ResumeLayout(False)
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlErrHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNumOre As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlTipo As System.Windows.Forms.Panel
    Friend WithEvents rbtOrdinaria As System.Windows.Forms.RadioButton
    Friend WithEvents rbtStraordinaria As System.Windows.Forms.RadioButton
    Friend WithEvents txtNumAut As System.Windows.Forms.TextBox
    Friend WithEvents LBLAutorizzazione As System.Windows.Forms.Label
    Friend WithEvents pnlErr As System.Windows.Forms.Panel
    Friend WithEvents lblTestaErr As System.Windows.Forms.Label
    Friend WithEvents dgErrori As System.Windows.Forms.DataGridView
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnESC As System.Windows.Forms.Button
    Friend WithEvents btnOKHelp As System.Windows.Forms.Button
    Friend WithEvents lblHelpErr As System.Windows.Forms.Label
    Friend WithEvents lblTitHelp As System.Windows.Forms.Label
    Friend WithEvents pnlErrHelp As System.Windows.Forms.Panel
    Friend WithEvents btnContinua As System.Windows.Forms.Button
End Class
