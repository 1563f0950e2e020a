<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpErrori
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpErrori))
        Me.wbLog = New AxSHDocVw.AxWebBrowser
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblSpace = New System.Windows.Forms.Label
        Me.btnTorna = New System.Windows.Forms.Button
        CType(Me.wbLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'wbLog
        '
        Me.wbLog.Enabled = True
        Me.wbLog.Location = New System.Drawing.Point(32, 46)
        Me.wbLog.OcxState = CType(resources.GetObject("wbLog.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wbLog.Size = New System.Drawing.Size(720, 401)
        Me.wbLog.TabIndex = 18
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(0, 11)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(780, 32)
        Me.lblMsg.TabIndex = 69
        Me.lblMsg.Text = "Aiuto codici errore DM10"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSpace
        '
        Me.lblSpace.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblSpace.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpace.ForeColor = System.Drawing.Color.Black
        Me.lblSpace.Location = New System.Drawing.Point(0, 0)
        Me.lblSpace.Name = "lblSpace"
        Me.lblSpace.Size = New System.Drawing.Size(780, 11)
        Me.lblSpace.TabIndex = 68
        Me.lblSpace.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTorna
        '
        Me.btnTorna.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnTorna.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnTorna.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTorna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnTorna.Location = New System.Drawing.Point(673, 470)
        Me.btnTorna.Name = "btnTorna"
        Me.btnTorna.Size = New System.Drawing.Size(88, 32)
        Me.btnTorna.TabIndex = 70
        Me.btnTorna.Text = "Ritorno"
        Me.btnTorna.UseVisualStyleBackColor = False
        '
        'HelpErrori
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(780, 508)
        Me.Controls.Add(Me.btnTorna)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblSpace)
        Me.Controls.Add(Me.wbLog)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HelpErrori"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato    Aiuto Errori DM10"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.wbLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbLog As AxSHDocVw.AxWebBrowser
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblSpace As System.Windows.Forms.Label
    Friend WithEvents btnTorna As System.Windows.Forms.Button
End Class
