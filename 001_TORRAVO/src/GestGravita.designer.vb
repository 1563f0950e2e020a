<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestGravita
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestGravita))
Me.btnEsc = New System.Windows.Forms.Button
Me.lblQuanti = New System.Windows.Forms.Label
Me.lblSpace1 = New System.Windows.Forms.Label
Me.lblMsg = New System.Windows.Forms.Label
Me.lblSpace = New System.Windows.Forms.Label
Me.btnContinua = New System.Windows.Forms.Button
Me.btnAnnulla = New System.Windows.Forms.Button
Me.wbLog = New AxSHDocVw.AxWebBrowser
CType(Me.wbLog, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'btnEsc
'
Me.btnEsc.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.btnEsc.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
Me.btnEsc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
Me.btnEsc.Location = New System.Drawing.Point(392, 468)
Me.btnEsc.Name = "btnEsc"
Me.btnEsc.Size = New System.Drawing.Size(75, 32)
Me.btnEsc.TabIndex = 72
Me.btnEsc.Text = "Ritorno"
Me.btnEsc.UseVisualStyleBackColor = False
'
'lblQuanti
'
Me.lblQuanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
Me.lblQuanti.Dock = System.Windows.Forms.DockStyle.Top
Me.lblQuanti.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblQuanti.ForeColor = System.Drawing.Color.Black
Me.lblQuanti.Location = New System.Drawing.Point(0, 72)
Me.lblQuanti.Name = "lblQuanti"
Me.lblQuanti.Size = New System.Drawing.Size(814, 41)
Me.lblQuanti.TabIndex = 71
Me.lblQuanti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblSpace1
'
Me.lblSpace1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
Me.lblSpace1.Dock = System.Windows.Forms.DockStyle.Top
Me.lblSpace1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSpace1.ForeColor = System.Drawing.Color.Black
Me.lblSpace1.Location = New System.Drawing.Point(0, 61)
Me.lblSpace1.Name = "lblSpace1"
Me.lblSpace1.Size = New System.Drawing.Size(814, 11)
Me.lblSpace1.TabIndex = 70
Me.lblSpace1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblMsg
'
Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Top
Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
Me.lblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
Me.lblMsg.Location = New System.Drawing.Point(0, 11)
Me.lblMsg.Name = "lblMsg"
Me.lblMsg.Size = New System.Drawing.Size(814, 50)
Me.lblMsg.TabIndex = 69
Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'lblSpace
'
Me.lblSpace.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
Me.lblSpace.Dock = System.Windows.Forms.DockStyle.Top
Me.lblSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSpace.ForeColor = System.Drawing.Color.Black
Me.lblSpace.Location = New System.Drawing.Point(0, 0)
Me.lblSpace.Name = "lblSpace"
Me.lblSpace.Size = New System.Drawing.Size(814, 11)
Me.lblSpace.TabIndex = 68
Me.lblSpace.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'btnContinua
'
Me.btnContinua.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.btnContinua.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
Me.btnContinua.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnContinua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(83, Byte), Integer))
Me.btnContinua.Location = New System.Drawing.Point(644, 468)
Me.btnContinua.Name = "btnContinua"
Me.btnContinua.Size = New System.Drawing.Size(158, 32)
Me.btnContinua.TabIndex = 67
Me.btnContinua.Text = "Forza DM10"
Me.btnContinua.UseVisualStyleBackColor = False
'
'btnAnnulla
'
Me.btnAnnulla.Anchor = System.Windows.Forms.AnchorStyles.Left
Me.btnAnnulla.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
Me.btnAnnulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnAnnulla.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
Me.btnAnnulla.Location = New System.Drawing.Point(473, 468)
Me.btnAnnulla.Name = "btnAnnulla"
Me.btnAnnulla.Size = New System.Drawing.Size(165, 32)
Me.btnAnnulla.TabIndex = 66
Me.btnAnnulla.Text = "Annulla elaborazione"
Me.btnAnnulla.UseVisualStyleBackColor = False
'
'wbLog
'
Me.wbLog.Enabled = True
Me.wbLog.Location = New System.Drawing.Point(0, 120)
Me.wbLog.OcxState = CType(resources.GetObject("wbLog.OcxState"), System.Windows.Forms.AxHost.State)
Me.wbLog.Size = New System.Drawing.Size(777, 384)
Me.wbLog.TabIndex = 65
'
'GestGravita
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(814, 508)
Me.Controls.Add(Me.btnEsc)
Me.Controls.Add(Me.lblQuanti)
Me.Controls.Add(Me.lblSpace1)
Me.Controls.Add(Me.lblMsg)
Me.Controls.Add(Me.lblSpace)
Me.Controls.Add(Me.btnContinua)
Me.Controls.Add(Me.btnAnnulla)
Me.Controls.Add(Me.wbLog)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Name = "GestGravita"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "LANDERIO - UniEMens  aggregato     Segnalazione possibili errori"
Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
CType(Me.wbLog, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEsc As System.Windows.Forms.Button
    Friend WithEvents lblQuanti As System.Windows.Forms.Label
    Friend WithEvents lblSpace1 As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblSpace As System.Windows.Forms.Label
    Friend WithEvents btnContinua As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents wbLog As AxSHDocVw.AxWebBrowser
End Class
