<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_RigaQB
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_RigaQB))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRetribuzione = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSommeaDeb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNumGg = New System.Windows.Forms.TextBox()
        Me.lblNumGg = New System.Windows.Forms.Label()
        Me.txtNumDip = New System.Windows.Forms.TextBox()
        Me.lblNumDip = New System.Windows.Forms.Label()
        Me.btnScelta = New System.Windows.Forms.Button()
        Me.btnESC = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.pnlErr = New System.Windows.Forms.Panel()
        Me.lblTestaErr = New System.Windows.Forms.Label()
        Me.dgErrori = New System.Windows.Forms.DataGridView()
        Me.pnlErrHelp = New System.Windows.Forms.Panel()
        Me.lblTitHelp = New System.Windows.Forms.Label()
        Me.btnOKHelp = New System.Windows.Forms.Button()
        Me.lblHelpErr = New System.Windows.Forms.Label()
        Me.btnContinua = New System.Windows.Forms.Button()
        Me.lblSep = New System.Windows.Forms.Label()
        Me.pnlErr.SuspendLayout()
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlErrHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(365, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 24)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = ".00"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(514, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 24)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = ".00"
        '
        'txtRetribuzione
        '
        Me.txtRetribuzione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetribuzione.Location = New System.Drawing.Point(279, 77)
        Me.txtRetribuzione.MaxLength = 12
        Me.txtRetribuzione.Name = "txtRetribuzione"
        Me.txtRetribuzione.Size = New System.Drawing.Size(85, 20)
        Me.txtRetribuzione.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(289, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 24)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Retribuzioni"
        '
        'txtSommeaDeb
        '
        Me.txtSommeaDeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSommeaDeb.Location = New System.Drawing.Point(428, 77)
        Me.txtSommeaDeb.MaxLength = 12
        Me.txtSommeaDeb.Name = "txtSommeaDeb"
        Me.txtSommeaDeb.Size = New System.Drawing.Size(85, 20)
        Me.txtSommeaDeb.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(425, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 24)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Somme a debito"
        '
        'txtNumGg
        '
        Me.txtNumGg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumGg.Location = New System.Drawing.Point(163, 77)
        Me.txtNumGg.MaxLength = 7
        Me.txtNumGg.Name = "txtNumGg"
        Me.txtNumGg.Size = New System.Drawing.Size(48, 20)
        Me.txtNumGg.TabIndex = 3
        '
        'lblNumGg
        '
        Me.lblNumGg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumGg.Location = New System.Drawing.Point(139, 51)
        Me.lblNumGg.Name = "lblNumGg"
        Me.lblNumGg.Size = New System.Drawing.Size(112, 24)
        Me.lblNumGg.TabIndex = 22
        Me.lblNumGg.Text = "Numero giornate"
        '
        'txtNumDip
        '
        Me.txtNumDip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumDip.Location = New System.Drawing.Point(39, 77)
        Me.txtNumDip.MaxLength = 6
        Me.txtNumDip.Name = "txtNumDip"
        Me.txtNumDip.Size = New System.Drawing.Size(48, 20)
        Me.txtNumDip.TabIndex = 2
        '
        'lblNumDip
        '
        Me.lblNumDip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumDip.Location = New System.Drawing.Point(13, 51)
        Me.lblNumDip.Name = "lblNumDip"
        Me.lblNumDip.Size = New System.Drawing.Size(120, 24)
        Me.lblNumDip.TabIndex = 20
        Me.lblNumDip.Text = "Numero Dipendenti"
        '
        'btnScelta
        '
        Me.btnScelta.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnScelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnScelta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnScelta.Location = New System.Drawing.Point(148, 3)
        Me.btnScelta.Name = "btnScelta"
        Me.btnScelta.Size = New System.Drawing.Size(120, 25)
        Me.btnScelta.TabIndex = 19
        Me.btnScelta.Text = "Scegli codice"
        Me.btnScelta.UseVisualStyleBackColor = False
        '
        'btnESC
        '
        Me.btnESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnESC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnESC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnESC.Location = New System.Drawing.Point(273, 212)
        Me.btnESC.Name = "btnESC"
        Me.btnESC.Size = New System.Drawing.Size(64, 23)
        Me.btnESC.TabIndex = 18
        Me.btnESC.Text = "Uscita"
        Me.btnESC.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(522, 212)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 23)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'txtCodice
        '
        Me.txtCodice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodice.Location = New System.Drawing.Point(67, 8)
        Me.txtCodice.MaxLength = 4
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.Size = New System.Drawing.Size(60, 20)
        Me.txtCodice.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 24)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Codice:"
        '
        'btnElimina
        '
        Me.btnElimina.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnElimina.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnElimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnElimina.Location = New System.Drawing.Point(343, 212)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(83, 23)
        Me.btnElimina.TabIndex = 30
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.UseVisualStyleBackColor = False
        '
        'pnlErr
        '
        Me.pnlErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErr.Controls.Add(Me.lblTestaErr)
        Me.pnlErr.Controls.Add(Me.dgErrori)
        Me.pnlErr.Location = New System.Drawing.Point(11, 114)
        Me.pnlErr.Name = "pnlErr"
        Me.pnlErr.Size = New System.Drawing.Size(575, 92)
        Me.pnlErr.TabIndex = 144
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
        Me.lblTestaErr.Text = "Errori relativi alla riga quadro B"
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
        Me.dgErrori.Location = New System.Drawing.Point(-1, 19)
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
        Me.dgErrori.Size = New System.Drawing.Size(575, 72)
        Me.dgErrori.TabIndex = 159
        '
        'pnlErrHelp
        '
        Me.pnlErrHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErrHelp.Controls.Add(Me.btnOKHelp)
        Me.pnlErrHelp.Controls.Add(Me.lblTitHelp)
        Me.pnlErrHelp.Controls.Add(Me.lblHelpErr)
        Me.pnlErrHelp.Location = New System.Drawing.Point(11, 113)
        Me.pnlErrHelp.Name = "pnlErrHelp"
        Me.pnlErrHelp.Size = New System.Drawing.Size(575, 127)
        Me.pnlErrHelp.TabIndex = 167
        Me.pnlErrHelp.Visible = False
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
        'btnOKHelp
        '
        Me.btnOKHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOKHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOKHelp.Location = New System.Drawing.Point(429, 98)
        Me.btnOKHelp.Name = "btnOKHelp"
        Me.btnOKHelp.Size = New System.Drawing.Size(49, 19)
        Me.btnOKHelp.TabIndex = 159
        Me.btnOKHelp.Text = "OK"
        Me.btnOKHelp.UseVisualStyleBackColor = False
        '
        'lblHelpErr
        '
        Me.lblHelpErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.lblHelpErr.Location = New System.Drawing.Point(10, 27)
        Me.lblHelpErr.Name = "lblHelpErr"
        Me.lblHelpErr.Size = New System.Drawing.Size(554, 67)
        Me.lblHelpErr.TabIndex = 3
        Me.lblHelpErr.Text = "Label17"
        '
        'btnContinua
        '
        Me.btnContinua.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnContinua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinua.Location = New System.Drawing.Point(441, 212)
        Me.btnContinua.Name = "btnContinua"
        Me.btnContinua.Size = New System.Drawing.Size(76, 23)
        Me.btnContinua.TabIndex = 168
        Me.btnContinua.Text = "Forza"
        Me.btnContinua.UseVisualStyleBackColor = False
        Me.btnContinua.Visible = False
        '
        'lblSep
        '
        Me.lblSep.BackColor = System.Drawing.Color.Transparent
        Me.lblSep.Location = New System.Drawing.Point(8, 31)
        Me.lblSep.Name = "lblSep"
        Me.lblSep.Size = New System.Drawing.Size(269, 19)
        Me.lblSep.TabIndex = 169
        Me.lblSep.Text = "_____________________________________________     "
        Me.lblSep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Util_RigaQB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(598, 253)
        Me.Controls.Add(Me.pnlErrHelp)
        Me.Controls.Add(Me.lblSep)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnContinua)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnESC)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRetribuzione)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSommeaDeb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNumGg)
        Me.Controls.Add(Me.lblNumGg)
        Me.Controls.Add(Me.txtNumDip)
        Me.Controls.Add(Me.lblNumDip)
        Me.Controls.Add(Me.btnScelta)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlErr)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Util_RigaQB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato           Gestione codice quadro B"
        Me.pnlErr.ResumeLayout(False)
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlErrHelp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRetribuzione As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSommeaDeb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNumGg As System.Windows.Forms.TextBox
    Friend WithEvents lblNumGg As System.Windows.Forms.Label
    Friend WithEvents txtNumDip As System.Windows.Forms.TextBox
    Friend WithEvents lblNumDip As System.Windows.Forms.Label
    Friend WithEvents btnScelta As System.Windows.Forms.Button
    Friend WithEvents btnESC As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents pnlErr As System.Windows.Forms.Panel
    Friend WithEvents dgErrori As System.Windows.Forms.DataGridView
    Friend WithEvents pnlErrHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHelpErr As System.Windows.Forms.Label
    Friend WithEvents btnOKHelp As System.Windows.Forms.Button
    Friend WithEvents lblTestaErr As System.Windows.Forms.Label
    Friend WithEvents lblTitHelp As System.Windows.Forms.Label
    Friend WithEvents btnContinua As System.Windows.Forms.Button
    Friend WithEvents lblSep As System.Windows.Forms.Label
End Class
