<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AzSenzaCC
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
        Me.lblSpace = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblQuanti = New System.Windows.Forms.Label
        Me.lvPosizioni = New System.Windows.Forms.ListView
        Me.colMatricola = New System.Windows.Forms.ColumnHeader
        Me.colAnnoMese = New System.Windows.Forms.ColumnHeader
        Me.pnlBottoni = New System.Windows.Forms.Panel
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.btnContinua = New System.Windows.Forms.Button
        Me.pnlBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSpace
        '
        Me.lblSpace.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblSpace.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSpace.Location = New System.Drawing.Point(0, 0)
        Me.lblSpace.Name = "lblSpace"
        Me.lblSpace.Size = New System.Drawing.Size(814, 11)
        Me.lblSpace.TabIndex = 0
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
        Me.lblMsg.Size = New System.Drawing.Size(814, 50)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQuanti
        '
        Me.lblQuanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblQuanti.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblQuanti.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuanti.ForeColor = System.Drawing.Color.Black
        Me.lblQuanti.Location = New System.Drawing.Point(0, 61)
        Me.lblQuanti.Name = "lblQuanti"
        Me.lblQuanti.Size = New System.Drawing.Size(814, 32)
        Me.lblQuanti.TabIndex = 2
        Me.lblQuanti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvPosizioni
        '
        Me.lvPosizioni.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMatricola, Me.colAnnoMese})
        Me.lvPosizioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPosizioni.FullRowSelect = True
        Me.lvPosizioni.GridLines = True
        Me.lvPosizioni.Location = New System.Drawing.Point(0, 93)
        Me.lvPosizioni.Name = "lvPosizioni"
        Me.lvPosizioni.Size = New System.Drawing.Size(814, 367)
        Me.lvPosizioni.TabIndex = 3
        Me.lvPosizioni.View = System.Windows.Forms.View.Details
        '
        'colMatricola
        '
        Me.colMatricola.Text = "Matricola"
        Me.colMatricola.Width = 200
        '
        'colAnnoMese
        '
        Me.colAnnoMese.Text = "Anno/Mese denuncia"
        Me.colAnnoMese.Width = 200
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.btnAnnulla)
        Me.pnlBottoni.Controls.Add(Me.btnContinua)
        Me.pnlBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottoni.Location = New System.Drawing.Point(0, 460)
        Me.pnlBottoni.Name = "pnlBottoni"
        Me.pnlBottoni.Size = New System.Drawing.Size(814, 48)
        Me.pnlBottoni.TabIndex = 5
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnAnnulla.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnAnnulla.Location = New System.Drawing.Point(494, 8)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(120, 32)
        Me.btnAnnulla.TabIndex = 1
        Me.btnAnnulla.Text = "Ritorno"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'btnContinua
        '
        Me.btnContinua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContinua.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinua.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.btnContinua.Location = New System.Drawing.Point(622, 8)
        Me.btnContinua.Name = "btnContinua"
        Me.btnContinua.Size = New System.Drawing.Size(180, 32)
        Me.btnContinua.TabIndex = 0
        Me.btnContinua.Text = "Continua elaborazione"
        Me.btnContinua.UseVisualStyleBackColor = False
        '
        'AzSenzaCC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(814, 508)
        Me.Controls.Add(Me.lvPosizioni)
        Me.Controls.Add(Me.lblQuanti)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblSpace)
        Me.Controls.Add(Me.pnlBottoni)
        Me.Name = "AzSenzaCC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens    Posizioni senza caratteristiche contributive"
        Me.pnlBottoni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSpace As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblQuanti As System.Windows.Forms.Label
    Friend WithEvents lvPosizioni As System.Windows.Forms.ListView
    Friend WithEvents colMatricola As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAnnoMese As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlBottoni As System.Windows.Forms.Panel
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnContinua As System.Windows.Forms.Button
End Class
