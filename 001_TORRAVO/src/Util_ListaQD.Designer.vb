<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_ListaQD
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
	 Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_ListaQD))
	 Me.dgARG = New System.Windows.Forms.DataGrid
	 Me.dgQD = New System.Windows.Forms.DataGrid
	 Me.lblCodice = New System.Windows.Forms.Label
	 Me.Label1 = New System.Windows.Forms.Label
	 Me.GroupBox1 = New System.Windows.Forms.GroupBox
	 Me.rbArg = New System.Windows.Forms.RadioButton
	 Me.rbTutti = New System.Windows.Forms.RadioButton
	 Me.btnESC = New System.Windows.Forms.Button
	 Me.btnOK = New System.Windows.Forms.Button
	 CType(Me.dgARG, System.ComponentModel.ISupportInitialize).BeginInit()
	 CType(Me.dgQD, System.ComponentModel.ISupportInitialize).BeginInit()
	 Me.GroupBox1.SuspendLayout()
	 Me.SuspendLayout()
	 '
	 'dgARG
	 '
	 Me.dgARG.BackgroundColor = System.Drawing.Color.White
	 Me.dgARG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
	 Me.dgARG.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
	 Me.dgARG.CaptionForeColor = System.Drawing.SystemColors.ControlText
	 Me.dgARG.CaptionText = "Codici argomento"
	 Me.dgARG.DataMember = ""
	 Me.dgARG.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
	 Me.dgARG.HeaderForeColor = System.Drawing.SystemColors.ControlText
	 Me.dgARG.Location = New System.Drawing.Point(7, 60)
	 Me.dgARG.Name = "dgARG"
	 Me.dgARG.ReadOnly = True
	 Me.dgARG.Size = New System.Drawing.Size(266, 397)
	 Me.dgARG.TabIndex = 23
	 Me.dgARG.Visible = False
	 '
	 'dgQD
	 '
	 Me.dgQD.BackgroundColor = System.Drawing.Color.White
	 Me.dgQD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
	 Me.dgQD.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
	 Me.dgQD.CaptionForeColor = System.Drawing.SystemColors.ControlText
	 Me.dgQD.CaptionText = "Codici  QuadroD"
	 Me.dgQD.DataMember = ""
	 Me.dgQD.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
	 Me.dgQD.HeaderForeColor = System.Drawing.SystemColors.ControlText
	 Me.dgQD.Location = New System.Drawing.Point(283, 60)
	 Me.dgQD.Name = "dgQD"
	 Me.dgQD.ReadOnly = True
	 Me.dgQD.Size = New System.Drawing.Size(380, 397)
	 Me.dgQD.TabIndex = 22
	 '
	 'lblCodice
	 '
	 Me.lblCodice.BACKCOLOR = System.Drawing.Color.White
	 Me.lblCodice.BORDERSTYLE = System.Windows.Forms.BorderStyle.FixedSingle
	 Me.lblCodice.FONT = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	 Me.lblCodice.Location = New System.Drawing.Point(573, 16)
	 Me.lblCodice.Name = "lblCodice"
	 Me.lblCodice.Size = New System.Drawing.Size(64, 24)
	 Me.lblCodice.TabIndex = 21
	 '
	 'Label1
	 '
	 Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	 Me.Label1.Location = New System.Drawing.Point(462, 20)
	 Me.Label1.Name = "Label1"
	 Me.Label1.Size = New System.Drawing.Size(115, 24)
	 Me.Label1.TabIndex = 20
	 Me.Label1.Text = "Codice scelto:"
	 '
	 'GroupBox1
	 '
	 Me.GroupBox1.Controls.Add(Me.rbArg)
	 Me.GroupBox1.Controls.Add(Me.rbTutti)
	 Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	 Me.GroupBox1.Location = New System.Drawing.Point(3, 4)
	 Me.GroupBox1.Name = "GroupBox1"
	 Me.GroupBox1.Size = New System.Drawing.Size(400, 40)
	 Me.GroupBox1.TabIndex = 19
	 Me.GroupBox1.TabStop = False
	 Me.GroupBox1.Text = "Visualizza"
	 '
	 'rbArg
	 '
	 Me.rbArg.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
	 Me.rbArg.Location = New System.Drawing.Point(168, 14)
	 Me.rbArg.Name = "rbArg"
	 Me.rbArg.Size = New System.Drawing.Size(192, 22)
	 Me.rbArg.TabIndex = 12
	 Me.rbArg.Text = "Codici importo per argomento"
	 '
	 'rbTutti
	 '
	 Me.rbTutti.Checked = True
	 Me.rbTutti.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
	 Me.rbTutti.Location = New System.Drawing.Point(0, 14)
	 Me.rbTutti.Name = "rbTutti"
	 Me.rbTutti.Size = New System.Drawing.Size(176, 22)
	 Me.rbTutti.TabIndex = 11
	 Me.rbTutti.TabStop = True
	 Me.rbTutti.Text = "Lista di tutti i codici importo"
	 '
	 'btnESC
	 '
	 Me.btnESC.BACKCOLOR = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
	 Me.btnESC.FONT = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	 Me.btnESC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
	 Me.btnESC.Location = New System.Drawing.Point(465, 465)
	 Me.btnESC.Name = "btnESC"
	 Me.btnESC.Size = New System.Drawing.Size(85, 26)
	 Me.btnESC.TabIndex = 25
	 Me.btnESC.Text = "Uscita"
	 Me.btnESC.UseVisualStyleBackColor = False
	 '
	 'btnOK
	 '
	 Me.btnOK.BACKCOLOR = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
	 Me.btnOK.CAUSESVALIDATION = False
	 Me.btnOK.FONT = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	 Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
	 Me.btnOK.Location = New System.Drawing.Point(573, 465)
	 Me.btnOK.Name = "btnOK"
	 Me.btnOK.Size = New System.Drawing.Size(85, 26)
	 Me.btnOK.TabIndex = 24
	 Me.btnOK.Text = "Conferma"
	 Me.btnOK.UseVisualStyleBackColor = False
	 '
	 'Util_ListaQD
	 '
	 Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
	 Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
	 Me.BACKCOLOR = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
	 Me.ClientSize = New System.Drawing.Size(675, 496)
	 Me.Controls.Add(Me.lblCodice)
	 Me.Controls.Add(Me.btnESC)
	 Me.Controls.Add(Me.btnOK)
	 Me.Controls.Add(Me.dgARG)
	 Me.Controls.Add(Me.dgQD)
	 Me.Controls.Add(Me.Label1)
	 Me.Controls.Add(Me.GroupBox1)
	 Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
	 Me.MaximizeBox = False
	 Me.Name = "Util_ListaQD"
	 Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
	 Me.Text = "INPS - UniEMens  aggregato         Scelta codice quadro B"
	 CType(Me.dgARG, System.ComponentModel.ISupportInitialize).EndInit()
	 CType(Me.dgQD, System.ComponentModel.ISupportInitialize).EndInit()
	 Me.GroupBox1.ResumeLayout(False)
	 Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgARG As System.Windows.Forms.DataGrid
    Friend WithEvents dgQD As System.Windows.Forms.DataGrid
    Friend WithEvents lblCodice As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbArg As System.Windows.Forms.RadioButton
    Friend WithEvents rbTutti As System.Windows.Forms.RadioButton
    Friend WithEvents btnESC As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
