<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SceltaIniziale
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
    'Non modificarla tramite Progettazione codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SceltaIniziale))
        Me.pnlFineElab = New System.Windows.Forms.Panel
        Me.lblMsgErr = New System.Windows.Forms.Label
        Me.btnEsc = New System.Windows.Forms.Button
        Me.pnlScelta = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.cmdSfoglia = New System.Windows.Forms.Button
        Me.txtNomeFile = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.pnlFineElab.SuspendLayout()
        Me.pnlScelta.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFineElab
        '
        Me.pnlFineElab.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFineElab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFineElab.Controls.Add(Me.lblMsgErr)
        Me.pnlFineElab.Location = New System.Drawing.Point(8, 63)
        Me.pnlFineElab.Name = "pnlFineElab"
        Me.pnlFineElab.Size = New System.Drawing.Size(595, 57)
        Me.pnlFineElab.TabIndex = 71
        Me.pnlFineElab.Visible = False
        '
        'lblMsgErr
        '
        Me.lblMsgErr.BackColor = System.Drawing.Color.White
        Me.lblMsgErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMsgErr.Location = New System.Drawing.Point(3, 7)
        Me.lblMsgErr.Name = "lblMsgErr"
        Me.lblMsgErr.Size = New System.Drawing.Size(587, 41)
        Me.lblMsgErr.TabIndex = 1
        Me.lblMsgErr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnEsc
        '
        Me.btnEsc.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsc.Location = New System.Drawing.Point(279, 133)
        Me.btnEsc.Name = "btnEsc"
        Me.btnEsc.Size = New System.Drawing.Size(64, 27)
        Me.btnEsc.TabIndex = 72
        Me.btnEsc.Text = "Uscita"
        Me.btnEsc.UseVisualStyleBackColor = False
        '
        'pnlScelta
        '
        Me.pnlScelta.Controls.Add(Me.btnOK)
        Me.pnlScelta.Controls.Add(Me.cmdSfoglia)
        Me.pnlScelta.Controls.Add(Me.txtNomeFile)
        Me.pnlScelta.Location = New System.Drawing.Point(7, 15)
        Me.pnlScelta.Name = "pnlScelta"
        Me.pnlScelta.Size = New System.Drawing.Size(605, 43)
        Me.pnlScelta.TabIndex = 70
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(556, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(40, 21)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'cmdSfoglia
        '
        Me.cmdSfoglia.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.cmdSfoglia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSfoglia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.cmdSfoglia.Location = New System.Drawing.Point(470, 12)
        Me.cmdSfoglia.Name = "cmdSfoglia"
        Me.cmdSfoglia.Size = New System.Drawing.Size(80, 21)
        Me.cmdSfoglia.TabIndex = 6
        Me.cmdSfoglia.Text = "Scelta file"
        Me.cmdSfoglia.UseVisualStyleBackColor = False
        '
        'txtNomeFile
        '
        Me.txtNomeFile.BackColor = System.Drawing.Color.White
        Me.txtNomeFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(8, 12)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.Size = New System.Drawing.Size(456, 21)
        Me.txtNomeFile.TabIndex = 4
        '
        'SceltaIniziale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(619, 175)
        Me.Controls.Add(Me.pnlFineElab)
        Me.Controls.Add(Me.btnEsc)
        Me.Controls.Add(Me.pnlScelta)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SceltaIniziale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens  aggregato      Scelta file da elaborare"
        Me.pnlFineElab.ResumeLayout(False)
        Me.pnlScelta.ResumeLayout(False)
        Me.pnlScelta.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFineElab As System.Windows.Forms.Panel
    Friend WithEvents lblMsgErr As System.Windows.Forms.Label
    Friend WithEvents btnEsc As System.Windows.Forms.Button
    Friend WithEvents pnlScelta As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmdSfoglia As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
