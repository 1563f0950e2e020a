<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Log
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
        Me.lvErrori = New System.Windows.Forms.ListView
        Me.colGravita = New System.Windows.Forms.ColumnHeader
        Me.colContesto = New System.Windows.Forms.ColumnHeader
        Me.colChiavi = New System.Windows.Forms.ColumnHeader
        Me.colMsg = New System.Windows.Forms.ColumnHeader
        Me.colArg = New System.Windows.Forms.ColumnHeader
        Me.wbLog = New AxSHDocVw.AxWebBrowser
        Me.pnlBottoni = New System.Windows.Forms.Panel
        Me.btnTorna = New System.Windows.Forms.Button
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
        'lvErrori
        '
        Me.lvErrori.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colGravita, Me.colContesto, Me.colChiavi, Me.colMsg, Me.colArg})
        Me.lvErrori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvErrori.FullRowSelect = True
        Me.lvErrori.GridLines = True
        Me.lvErrori.Location = New System.Drawing.Point(0, 93)
        Me.lvErrori.Name = "lvErrori"
        Me.lvErrori.Size = New System.Drawing.Size(814, 367)
        Me.lvErrori.TabIndex = 3
        Me.lvErrori.View = System.Windows.Forms.View.Details
        '
        'colGravita
        '
        Me.colGravita.Text = "Gravità"
        Me.colGravita.Width = 60
        '
        'colContesto
        '
        Me.colContesto.Text = "Contesto"
        Me.colContesto.Width = 110
        '
        'colChiavi
        '
        Me.colChiavi.Text = "Chiavi"
        Me.colChiavi.Width = 300
        '
        'colMsg
        '
        Me.colMsg.Text = "Messaggio"
        Me.colMsg.Width = 250
        '
        'colArg
        '
        Me.colArg.Text = "Argomenti"
        Me.colArg.Width = 90
        '
        'wbLog
        '
        Me.wbLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbLog.Location = New System.Drawing.Point(0, 93)
        Me.wbLog.Name = "wbLog"
        Me.wbLog.Size = New System.Drawing.Size(814, 367)
        Me.wbLog.TabIndex = 4
        Me.wbLog.Visible = False
        '
        'pnlBottoni
        '
        Me.pnlBottoni.Controls.Add(Me.btnTorna)
        Me.pnlBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottoni.Location = New System.Drawing.Point(0, 460)
        Me.pnlBottoni.Name = "pnlBottoni"
        Me.pnlBottoni.Size = New System.Drawing.Size(814, 48)
        Me.pnlBottoni.TabIndex = 5
        '
        'btnTorna
        '
        Me.btnTorna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTorna.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnTorna.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTorna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnTorna.Location = New System.Drawing.Point(714, 8)
        Me.btnTorna.Name = "btnTorna"
        Me.btnTorna.Size = New System.Drawing.Size(88, 32)
        Me.btnTorna.TabIndex = 0
        Me.btnTorna.Text = "Ritorno"
        Me.btnTorna.UseVisualStyleBackColor = False
        '
        'Log
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(814, 508)
        Me.Controls.Add(Me.lvErrori)
        Me.Controls.Add(Me.wbLog)
        Me.Controls.Add(Me.lblQuanti)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblSpace)
        Me.Controls.Add(Me.pnlBottoni)
        Me.Name = "Log"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens    Visualizzazione log"
        Me.pnlBottoni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSpace As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblQuanti As System.Windows.Forms.Label
    Friend WithEvents lvErrori As System.Windows.Forms.ListView
    Friend WithEvents colGravita As System.Windows.Forms.ColumnHeader
    Friend WithEvents colContesto As System.Windows.Forms.ColumnHeader
    Friend WithEvents colChiavi As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMsg As System.Windows.Forms.ColumnHeader
    Friend WithEvents colArg As System.Windows.Forms.ColumnHeader
    Friend WithEvents wbLog As AxSHDocVw.AxWebBrowser
    Friend WithEvents pnlBottoni As System.Windows.Forms.Panel
    Friend WithEvents btnTorna As System.Windows.Forms.Button
End Class
