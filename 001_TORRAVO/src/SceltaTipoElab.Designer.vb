<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SceltaTipoElab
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SceltaTipoElab))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnEsci = New System.Windows.Forms.Button()
        Me.pnlScelta = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.cmdSfoglia = New System.Windows.Forms.Button()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.pnlFineElab = New System.Windows.Forms.Panel()
        Me.lblMsgErr = New System.Windows.Forms.Label()
        Me.pnlScelta.SuspendLayout()
        Me.pnlFineElab.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEsci
        '
        Me.btnEsci.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsci.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsci.Location = New System.Drawing.Point(314, 144)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(64, 24)
        Me.btnEsci.TabIndex = 70
        Me.btnEsci.Text = "Ritorno"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'pnlScelta
        '
        Me.pnlScelta.Controls.Add(Me.btnOK)
        Me.pnlScelta.Controls.Add(Me.cmdSfoglia)
        Me.pnlScelta.Controls.Add(Me.txtNomeFile)
        Me.pnlScelta.Location = New System.Drawing.Point(9, 17)
        Me.pnlScelta.Name = "pnlScelta"
        Me.pnlScelta.Size = New System.Drawing.Size(675, 45)
        Me.pnlScelta.TabIndex = 71
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(629, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(40, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'cmdSfoglia
        '
        Me.cmdSfoglia.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.cmdSfoglia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSfoglia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.cmdSfoglia.Location = New System.Drawing.Point(492, 16)
        Me.cmdSfoglia.Name = "cmdSfoglia"
        Me.cmdSfoglia.Size = New System.Drawing.Size(131, 24)
        Me.cmdSfoglia.TabIndex = 6
        Me.cmdSfoglia.Text = "Scelta file"
        Me.cmdSfoglia.UseVisualStyleBackColor = False
        '
        'txtNomeFile
        '
        Me.txtNomeFile.BackColor = System.Drawing.Color.White
        Me.txtNomeFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(8, 16)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.Size = New System.Drawing.Size(478, 21)
        Me.txtNomeFile.TabIndex = 4
        '
        'pnlFineElab
        '
        Me.pnlFineElab.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFineElab.Controls.Add(Me.lblMsgErr)
        Me.pnlFineElab.Location = New System.Drawing.Point(43, 72)
        Me.pnlFineElab.Name = "pnlFineElab"
        Me.pnlFineElab.Size = New System.Drawing.Size(606, 66)
        Me.pnlFineElab.TabIndex = 72
        Me.pnlFineElab.Visible = False
        '
        'lblMsgErr
        '
        Me.lblMsgErr.BackColor = System.Drawing.Color.White
        Me.lblMsgErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMsgErr.Location = New System.Drawing.Point(10, 7)
        Me.lblMsgErr.Name = "lblMsgErr"
        Me.lblMsgErr.Size = New System.Drawing.Size(587, 51)
        Me.lblMsgErr.TabIndex = 2
        Me.lblMsgErr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SceltaTipoElab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(693, 185)
        Me.Controls.Add(Me.btnEsci)
        Me.Controls.Add(Me.pnlScelta)
        Me.Controls.Add(Me.pnlFineElab)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SceltaTipoElab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens  aggregato      Scelta file da elaborare"
        Me.pnlScelta.ResumeLayout(False)
        Me.pnlScelta.PerformLayout()
        Me.pnlFineElab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents pnlScelta As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmdSfoglia As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents pnlFineElab As System.Windows.Forms.Panel
    Friend WithEvents lblMsgErr As System.Windows.Forms.Label
End Class
