<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Utility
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Utility))
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblCaricamento = New System.Windows.Forms.Label
        Me.btnConn = New System.Windows.Forms.Button
        Me.btnDistinta = New System.Windows.Forms.Button
        Me.btnEsci = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnHelp.Location = New System.Drawing.Point(142, 90)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(273, 31)
        Me.btnHelp.TabIndex = 66
        Me.btnHelp.Text = "Aiuto Errori DM10"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'lblCaricamento
        '
        Me.lblCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCaricamento.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaricamento.Location = New System.Drawing.Point(125, 119)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(307, 42)
        Me.lblCaricamento.TabIndex = 65
        Me.lblCaricamento.Text = "Caricamento dati su cartelle di lavoro in corso  ......"
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCaricamento.Visible = False
        '
        'btnConn
        '
        Me.btnConn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnConn.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnConn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnConn.Location = New System.Drawing.Point(142, 16)
        Me.btnConn.Name = "btnConn"
        Me.btnConn.Size = New System.Drawing.Size(273, 31)
        Me.btnConn.TabIndex = 64
        Me.btnConn.Text = "Impostazione parametri di connessione"
        Me.btnConn.UseVisualStyleBackColor = False
        '
        'btnDistinta
        '
        Me.btnDistinta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDistinta.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnDistinta.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDistinta.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDistinta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnDistinta.Location = New System.Drawing.Point(142, 53)
        Me.btnDistinta.Name = "btnDistinta"
        Me.btnDistinta.Size = New System.Drawing.Size(273, 31)
        Me.btnDistinta.TabIndex = 63
        Me.btnDistinta.Text = "Distinta contenuto file validato"
        Me.btnDistinta.UseVisualStyleBackColor = False
        '
        'btnEsci
        '
        Me.btnEsci.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsci.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsci.Location = New System.Drawing.Point(236, 160)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(90, 29)
        Me.btnEsci.TabIndex = 62
        Me.btnEsci.Text = "Uscita"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'Utility
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(557, 205)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.btnConn)
        Me.Controls.Add(Me.btnDistinta)
        Me.Controls.Add(Me.btnEsci)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Utility"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato       Utilità"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
    Friend WithEvents btnConn As System.Windows.Forms.Button
    Friend WithEvents btnDistinta As System.Windows.Forms.Button
    Friend WithEvents btnEsci As System.Windows.Forms.Button


End Class
