<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_RigaQD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_RigaQD))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlErrHelp = New System.Windows.Forms.Panel
        Me.btnContinua = New System.Windows.Forms.Button
        Me.lblTitHelp = New System.Windows.Forms.Label
        Me.lblHelpErr = New System.Windows.Forms.Label
        Me.btnOKHelp = New System.Windows.Forms.Button
        Me.btnESC = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnElimina = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSommeaCred = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnScelta = New System.Windows.Forms.Button
        Me.txtCodice = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlErr = New System.Windows.Forms.Panel
        Me.lblTestaErr = New System.Windows.Forms.Label
        Me.dgErrori = New System.Windows.Forms.DataGridView
        Me.pnlErrHelp.SuspendLayout()
        Me.pnlErr.SuspendLayout()
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlErrHelp
        '
        Me.pnlErrHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErrHelp.Controls.Add(Me.btnOKHelp)
        Me.pnlErrHelp.Controls.Add(Me.lblTitHelp)
        Me.pnlErrHelp.Controls.Add(Me.lblHelpErr)
        Me.pnlErrHelp.Location = New System.Drawing.Point(17, 68)
        Me.pnlErrHelp.Name = "pnlErrHelp"
        Me.pnlErrHelp.Size = New System.Drawing.Size(575, 130)
        Me.pnlErrHelp.TabIndex = 185
        Me.pnlErrHelp.Visible = False
        '
        'btnContinua
        '
        Me.btnContinua.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnContinua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinua.Location = New System.Drawing.Point(441, 173)
        Me.btnContinua.Name = "btnContinua"
        Me.btnContinua.Size = New System.Drawing.Size(76, 23)
        Me.btnContinua.TabIndex = 186
        Me.btnContinua.Text = "Forza"
        Me.btnContinua.UseVisualStyleBackColor = False
        Me.btnContinua.Visible = False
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
        'lblHelpErr
        '
        Me.lblHelpErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.lblHelpErr.Location = New System.Drawing.Point(5, 27)
        Me.lblHelpErr.Name = "lblHelpErr"
        Me.lblHelpErr.Size = New System.Drawing.Size(554, 67)
        Me.lblHelpErr.TabIndex = 3
        Me.lblHelpErr.Text = "Label17"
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
        'btnESC
        '
        Me.btnESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnESC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnESC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnESC.Location = New System.Drawing.Point(275, 173)
        Me.btnESC.Name = "btnESC"
        Me.btnESC.Size = New System.Drawing.Size(64, 23)
        Me.btnESC.TabIndex = 171
        Me.btnESC.Text = "Uscita"
        Me.btnESC.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(528, 173)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 23)
        Me.btnOK.TabIndex = 170
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnElimina
        '
        Me.btnElimina.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnElimina.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElimina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnElimina.Location = New System.Drawing.Point(359, 173)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(64, 23)
        Me.btnElimina.TabIndex = 183
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(516, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 24)
        Me.Label4.TabIndex = 181
        Me.Label4.Text = ".00"
        '
        'txtSommeaCred
        '
        Me.txtSommeaCred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSommeaCred.Location = New System.Drawing.Point(432, 27)
        Me.txtSommeaCred.MaxLength = 12
        Me.txtSommeaCred.Name = "txtSommeaCred"
        Me.txtSommeaCred.Size = New System.Drawing.Size(85, 20)
        Me.txtSommeaCred.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(327, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 24)
        Me.Label2.TabIndex = 177
        Me.Label2.Text = "Somme a credito:"
        '
        'btnScelta
        '
        Me.btnScelta.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnScelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScelta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnScelta.Location = New System.Drawing.Point(147, 20)
        Me.btnScelta.Name = "btnScelta"
        Me.btnScelta.Size = New System.Drawing.Size(104, 27)
        Me.btnScelta.TabIndex = 172
        Me.btnScelta.Text = "Scegli codice"
        Me.btnScelta.UseVisualStyleBackColor = False
        '
        'txtCodice
        '
        Me.txtCodice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtCodice.Location = New System.Drawing.Point(71, 25)
        Me.txtCodice.MaxLength = 4
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.Size = New System.Drawing.Size(60, 20)
        Me.txtCodice.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(19, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 24)
        Me.Label1.TabIndex = 168
        Me.Label1.Text = "Codice:"
        '
        'pnlErr
        '
        Me.pnlErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErr.Controls.Add(Me.lblTestaErr)
        Me.pnlErr.Controls.Add(Me.dgErrori)
        Me.pnlErr.Location = New System.Drawing.Point(17, 66)
        Me.pnlErr.Name = "pnlErr"
        Me.pnlErr.Size = New System.Drawing.Size(575, 92)
        Me.pnlErr.TabIndex = 184
        Me.pnlErr.Visible = False
        '
        'lblTestaErr
        '
        Me.lblTestaErr.AllowDrop = True
        Me.lblTestaErr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTestaErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTestaErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.lblTestaErr.Location = New System.Drawing.Point(0, -1)
        Me.lblTestaErr.Name = "lblTestaErr"
        Me.lblTestaErr.Size = New System.Drawing.Size(574, 20)
        Me.lblTestaErr.TabIndex = 161
        Me.lblTestaErr.Text = "Errori relativi alla riga quadro D"
        Me.lblTestaErr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgErrori
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErrori.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgErrori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgErrori.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgErrori.Location = New System.Drawing.Point(0, 19)
        Me.dgErrori.MultiSelect = False
        Me.dgErrori.Name = "dgErrori"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErrori.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgErrori.Size = New System.Drawing.Size(574, 72)
        Me.dgErrori.TabIndex = 159
        '
        'Util_RigaQD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(606, 209)
        Me.Controls.Add(Me.btnContinua)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.txtSommeaCred)
        Me.Controls.Add(Me.btnESC)
        Me.Controls.Add(Me.btnElimina)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnScelta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlErr)
        Me.Controls.Add(Me.pnlErrHelp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Util_RigaQD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato           Gestione codice quadro D"
        Me.pnlErrHelp.ResumeLayout(False)
        Me.pnlErr.ResumeLayout(False)
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlErrHelp As System.Windows.Forms.Panel
    Friend WithEvents lblTitHelp As System.Windows.Forms.Label
    Friend WithEvents lblHelpErr As System.Windows.Forms.Label
    Friend WithEvents btnOKHelp As System.Windows.Forms.Button
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSommeaCred As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnScelta As System.Windows.Forms.Button
    Friend WithEvents btnESC As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlErr As System.Windows.Forms.Panel
    Friend WithEvents lblTestaErr As System.Windows.Forms.Label
    Friend WithEvents dgErrori As System.Windows.Forms.DataGridView
    Friend WithEvents btnContinua As System.Windows.Forms.Button
End Class
