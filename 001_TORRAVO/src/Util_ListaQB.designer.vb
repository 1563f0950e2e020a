Imports INPSTOOLS.Utility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_ListaQB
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
    'Può essere modificata in Progettazione Windows Form .  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_ListaQB))
        Me.dg4c = New System.Windows.Forms.DataGrid
        Me.dgQUAL = New System.Windows.Forms.DataGrid
        Me.btnESC = New System.Windows.Forms.Button
        Me.lblCodice = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgArg = New System.Windows.Forms.DataGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbQual = New System.Windows.Forms.RadioButton
        Me.rbArg = New System.Windows.Forms.RadioButton
        Me.rbTutti = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.dgQB = New System.Windows.Forms.DataGrid
        CType(Me.dg4c, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgQUAL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgArg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgQB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dg4c
        '
        Me.dg4c.BackgroundColor = System.Drawing.Color.White
        Me.dg4c.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dg4c.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dg4c.CaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.dg4c.DataMember = ""
        Me.dg4c.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg4c.Location = New System.Drawing.Point(484, 69)
        Me.dg4c.Name = "dg4c"
        Me.dg4c.ReadOnly = True
        Me.dg4c.Size = New System.Drawing.Size(297, 264)
        Me.dg4c.TabIndex = 26
        Me.dg4c.Visible = False
        '
        'dgQUAL
        '
        Me.dgQUAL.BackgroundColor = System.Drawing.Color.White
        Me.dgQUAL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgQUAL.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgQUAL.CaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.dgQUAL.CaptionText = "Codici qualifica"
        Me.dgQUAL.DataMember = ""
        Me.dgQUAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.dgQUAL.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgQUAL.Location = New System.Drawing.Point(8, 69)
        Me.dgQUAL.Name = "dgQUAL"
        Me.dgQUAL.ReadOnly = True
        Me.dgQUAL.Size = New System.Drawing.Size(266, 416)
        Me.dgQUAL.TabIndex = 25
        Me.dgQUAL.Visible = False
        '
        'btnESC
        '
        Me.btnESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnESC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnESC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnESC.Location = New System.Drawing.Point(703, 464)
        Me.btnESC.Name = "btnESC"
        Me.btnESC.Size = New System.Drawing.Size(85, 26)
        Me.btnESC.TabIndex = 24
        Me.btnESC.Text = "Uscita"
        Me.btnESC.UseVisualStyleBackColor = False
        '
        'lblCodice
        '
        Me.lblCodice.BackColor = System.Drawing.Color.White
        Me.lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCodice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodice.Location = New System.Drawing.Point(679, 20)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.Size = New System.Drawing.Size(64, 24)
        Me.lblCodice.TabIndex = 23
        Me.lblCodice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(570, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 24)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Codice scelto:"
        '
        'dgArg
        '
        Me.dgArg.BackgroundColor = System.Drawing.Color.White
        Me.dgArg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgArg.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgArg.CaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.dgArg.CaptionText = "Codici importo per argomento"
        Me.dgArg.DataMember = ""
        Me.dgArg.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.dgArg.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgArg.Location = New System.Drawing.Point(8, 69)
        Me.dgArg.Name = "dgArg"
        Me.dgArg.ReadOnly = True
        Me.dgArg.Size = New System.Drawing.Size(312, 416)
        Me.dgArg.TabIndex = 21
        Me.dgArg.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbQual)
        Me.GroupBox1.Controls.Add(Me.rbArg)
        Me.GroupBox1.Controls.Add(Me.rbTutti)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 48)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Visualizza"
        '
        'rbQual
        '
        Me.rbQual.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.rbQual.Location = New System.Drawing.Point(343, 16)
        Me.rbQual.Name = "rbQual"
        Me.rbQual.Size = New System.Drawing.Size(153, 24)
        Me.rbQual.TabIndex = 13
        Me.rbQual.Text = "Codici qualifica e tipo contribuzione"
        '
        'rbArg
        '
        Me.rbArg.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.rbArg.Location = New System.Drawing.Point(165, 16)
        Me.rbArg.Name = "rbArg"
        Me.rbArg.Size = New System.Drawing.Size(172, 24)
        Me.rbArg.TabIndex = 12
        Me.rbArg.Text = "Codici per argomento"
        '
        'rbTutti
        '
        Me.rbTutti.Checked = True
        Me.rbTutti.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.rbTutti.Location = New System.Drawing.Point(0, 16)
        Me.rbTutti.Name = "rbTutti"
        Me.rbTutti.Size = New System.Drawing.Size(145, 24)
        Me.rbTutti.TabIndex = 11
        Me.rbTutti.TabStop = True
        Me.rbTutti.Text = "Lista di tutti i codici"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(703, 431)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 26)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "Conferma"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'dgQB
        '
        Me.dgQB.BackgroundColor = System.Drawing.Color.White
        Me.dgQB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgQB.CaptionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgQB.CaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.dgQB.CaptionText = "Codici  quadro B"
        Me.dgQB.DataMember = ""
        Me.dgQB.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.dgQB.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgQB.Location = New System.Drawing.Point(326, 69)
        Me.dgQB.Name = "dgQB"
        Me.dgQB.ReadOnly = True
        Me.dgQB.Size = New System.Drawing.Size(371, 419)
        Me.dgQB.TabIndex = 18
        '
        'Util_ListaQB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(793, 494)
        Me.Controls.Add(Me.lblCodice)
        Me.Controls.Add(Me.dg4c)
        Me.Controls.Add(Me.dgQUAL)
        Me.Controls.Add(Me.btnESC)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgArg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dgQB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Util_ListaQB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens  aggregato         Scelta codice quadro B"
        CType(Me.dg4c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgQUAL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgArg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgQB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dg4c As System.Windows.Forms.DataGrid
    Friend WithEvents dgQUAL As System.Windows.Forms.DataGrid
    Friend WithEvents btnESC As System.Windows.Forms.Button
    Friend WithEvents lblCodice As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgArg As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbQual As System.Windows.Forms.RadioButton
    Friend WithEvents rbArg As System.Windows.Forms.RadioButton
    Friend WithEvents rbTutti As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dgQB As System.Windows.Forms.DataGrid
End Class
