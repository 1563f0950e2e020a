<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_GestDM10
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_GestDM10))
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.pnlMsg = New System.Windows.Forms.Panel
        Me.lblMSG = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.lblSalvaFile = New System.Windows.Forms.Label
        Me.lbl_S = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.btnContinua = New System.Windows.Forms.Button
        Me.lblControllo = New System.Windows.Forms.Label
        Me.btn_ctrl1 = New System.Windows.Forms.Button
        Me.lbl_C = New System.Windows.Forms.Label
        Me.btn_ctrl = New System.Windows.Forms.Button
        Me.btn_Gest1 = New System.Windows.Forms.Button
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.ChKPrelevaCC = New System.Windows.Forms.CheckBox
        Me.lblPrelievo = New System.Windows.Forms.Label
        Me.lbl_P = New System.Windows.Forms.Label
        Me.btn_CC = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lblValida = New System.Windows.Forms.Label
        Me.btn_V = New System.Windows.Forms.Button
        Me.lbl_V = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblScelta = New System.Windows.Forms.Label
        Me.lblNomeFile = New System.Windows.Forms.Label
        Me.lbl_F = New System.Windows.Forms.Label
        Me.lblAvviso = New System.Windows.Forms.Label
        Me.btnEsci = New System.Windows.Forms.Button
        Me.pnlMsg.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMsg
        '
        Me.pnlMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMsg.Controls.Add(Me.lblMSG)
        Me.pnlMsg.Controls.Add(Me.Label1)
        Me.pnlMsg.Location = New System.Drawing.Point(12, 296)
        Me.pnlMsg.Name = "pnlMsg"
        Me.pnlMsg.Size = New System.Drawing.Size(683, 47)
        Me.pnlMsg.TabIndex = 59
        Me.pnlMsg.Visible = False
        '
        'lblMSG
        '
        Me.lblMSG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblMSG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMSG.Location = New System.Drawing.Point(8, 4)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(661, 38)
        Me.lblMSG.TabIndex = 22
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(536, 16)
        Me.Label1.TabIndex = 21
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.lblSalvaFile)
        Me.Panel11.Controls.Add(Me.lbl_S)
        Me.Panel11.Location = New System.Drawing.Point(11, 241)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel11.Size = New System.Drawing.Size(684, 47)
        Me.Panel11.TabIndex = 58
        '
        'lblSalvaFile
        '
        Me.lblSalvaFile.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalvaFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSalvaFile.Location = New System.Drawing.Point(180, 16)
        Me.lblSalvaFile.Name = "lblSalvaFile"
        Me.lblSalvaFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSalvaFile.Size = New System.Drawing.Size(397, 24)
        Me.lblSalvaFile.TabIndex = 6
        '
        'lbl_S
        '
        Me.lbl_S.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_S.Location = New System.Drawing.Point(8, 16)
        Me.lbl_S.Name = "lbl_S"
        Me.lbl_S.Size = New System.Drawing.Size(177, 24)
        Me.lbl_S.TabIndex = 7
        Me.lbl_S.Text = "Creazione file controllato"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.btnContinua)
        Me.Panel9.Controls.Add(Me.lblControllo)
        Me.Panel9.Controls.Add(Me.btn_ctrl1)
        Me.Panel9.Controls.Add(Me.lbl_C)
        Me.Panel9.Controls.Add(Me.btn_ctrl)
        Me.Panel9.Controls.Add(Me.btn_Gest1)
        Me.Panel9.Location = New System.Drawing.Point(11, 186)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(684, 47)
        Me.Panel9.TabIndex = 57
        '
        'btnContinua
        '
        Me.btnContinua.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinua.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinua.Location = New System.Drawing.Point(451, 17)
        Me.btnContinua.Name = "btnContinua"
        Me.btnContinua.Size = New System.Drawing.Size(74, 23)
        Me.btnContinua.TabIndex = 11
        Me.btnContinua.Text = "Continua"
        Me.btnContinua.UseVisualStyleBackColor = False
        Me.btnContinua.Visible = False
        '
        'lblControllo
        '
        Me.lblControllo.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblControllo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblControllo.Location = New System.Drawing.Point(112, 16)
        Me.lblControllo.Name = "lblControllo"
        Me.lblControllo.Size = New System.Drawing.Size(283, 24)
        Me.lblControllo.TabIndex = 5
        '
        'btn_ctrl1
        '
        Me.btn_ctrl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_ctrl1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ctrl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_ctrl1.Location = New System.Drawing.Point(399, 17)
        Me.btn_ctrl1.Name = "btn_ctrl1"
        Me.btn_ctrl1.Size = New System.Drawing.Size(46, 23)
        Me.btn_ctrl1.TabIndex = 9
        Me.btn_ctrl1.Text = "Esito"
        Me.btn_ctrl1.UseVisualStyleBackColor = False
        Me.btn_ctrl1.Visible = False
        '
        'lbl_C
        '
        Me.lbl_C.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_C.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_C.Location = New System.Drawing.Point(8, 16)
        Me.lbl_C.Name = "lbl_C"
        Me.lbl_C.Size = New System.Drawing.Size(102, 24)
        Me.lbl_C.TabIndex = 4
        Me.lbl_C.Text = "Controlli estesi"
        '
        'btn_ctrl
        '
        Me.btn_ctrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_ctrl.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ctrl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_ctrl.Location = New System.Drawing.Point(568, 16)
        Me.btn_ctrl.Name = "btn_ctrl"
        Me.btn_ctrl.Size = New System.Drawing.Size(46, 23)
        Me.btn_ctrl.TabIndex = 6
        Me.btn_ctrl.Text = "Esito"
        Me.btn_ctrl.UseVisualStyleBackColor = False
        Me.btn_ctrl.Visible = False
        '
        'btn_Gest1
        '
        Me.btn_Gest1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_Gest1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Gest1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_Gest1.Location = New System.Drawing.Point(530, 17)
        Me.btn_Gest1.Name = "btn_Gest1"
        Me.btn_Gest1.Size = New System.Drawing.Size(150, 23)
        Me.btn_Gest1.TabIndex = 10
        Me.btn_Gest1.Text = "Gestione DM10 "
        Me.btn_Gest1.UseVisualStyleBackColor = False
        Me.btn_Gest1.Visible = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.ChKPrelevaCC)
        Me.Panel7.Controls.Add(Me.lblPrelievo)
        Me.Panel7.Controls.Add(Me.lbl_P)
        Me.Panel7.Controls.Add(Me.btn_CC)
        Me.Panel7.Location = New System.Drawing.Point(11, 130)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(684, 47)
        Me.Panel7.TabIndex = 56
        '
        'ChKPrelevaCC
        '
        Me.ChKPrelevaCC.AutoSize = True
        Me.ChKPrelevaCC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChKPrelevaCC.Checked = True
        Me.ChKPrelevaCC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChKPrelevaCC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ChKPrelevaCC.Location = New System.Drawing.Point(8, 22)
        Me.ChKPrelevaCC.Name = "ChKPrelevaCC"
        Me.ChKPrelevaCC.Size = New System.Drawing.Size(133, 20)
        Me.ChKPrelevaCC.TabIndex = 9
        Me.ChKPrelevaCC.Text = "Preleva per tutte"
        Me.ChKPrelevaCC.UseVisualStyleBackColor = True
        '
        'lblPrelievo
        '
        Me.lblPrelievo.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrelievo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrelievo.Location = New System.Drawing.Point(280, 3)
        Me.lblPrelievo.Name = "lblPrelievo"
        Me.lblPrelievo.Size = New System.Drawing.Size(176, 18)
        Me.lblPrelievo.TabIndex = 8
        '
        'lbl_P
        '
        Me.lbl_P.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_P.Location = New System.Drawing.Point(8, 3)
        Me.lbl_P.Name = "lbl_P"
        Me.lbl_P.Size = New System.Drawing.Size(272, 18)
        Me.lbl_P.TabIndex = 7
        Me.lbl_P.Text = "Prelievo delle caratteristiche  contributive"
        '
        'btn_CC
        '
        Me.btn_CC.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_CC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_CC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_CC.Location = New System.Drawing.Point(624, 19)
        Me.btn_CC.Name = "btn_CC"
        Me.btn_CC.Size = New System.Drawing.Size(46, 23)
        Me.btn_CC.TabIndex = 5
        Me.btn_CC.Text = "Esito"
        Me.btn_CC.UseVisualStyleBackColor = False
        Me.btn_CC.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.lblValida)
        Me.Panel5.Controls.Add(Me.btn_V)
        Me.Panel5.Controls.Add(Me.lbl_V)
        Me.Panel5.Location = New System.Drawing.Point(11, 74)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(684, 47)
        Me.Panel5.TabIndex = 55
        '
        'lblValida
        '
        Me.lblValida.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValida.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValida.Location = New System.Drawing.Point(185, 16)
        Me.lblValida.Name = "lblValida"
        Me.lblValida.Size = New System.Drawing.Size(326, 24)
        Me.lblValida.TabIndex = 3
        '
        'btn_V
        '
        Me.btn_V.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btn_V.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_V.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btn_V.Location = New System.Drawing.Point(624, 13)
        Me.btn_V.Name = "btn_V"
        Me.btn_V.Size = New System.Drawing.Size(46, 23)
        Me.btn_V.TabIndex = 7
        Me.btn_V.Text = "Esito"
        Me.btn_V.UseVisualStyleBackColor = False
        Me.btn_V.Visible = False
        '
        'lbl_V
        '
        Me.lbl_V.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_V.Location = New System.Drawing.Point(8, 16)
        Me.lbl_V.Name = "lbl_V"
        Me.lbl_V.Size = New System.Drawing.Size(177, 24)
        Me.lbl_V.TabIndex = 2
        Me.lbl_V.Text = "Validazione di conformità"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnOK)
        Me.Panel3.Controls.Add(Me.lblScelta)
        Me.Panel3.Controls.Add(Me.lblNomeFile)
        Me.Panel3.Controls.Add(Me.lbl_F)
        Me.Panel3.Location = New System.Drawing.Point(11, 20)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(684, 47)
        Me.Panel3.TabIndex = 54
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(588, 13)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(82, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "Continua"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblScelta
        '
        Me.lblScelta.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScelta.Location = New System.Drawing.Point(150, 11)
        Me.lblScelta.Name = "lblScelta"
        Me.lblScelta.Size = New System.Drawing.Size(343, 27)
        Me.lblScelta.TabIndex = 4
        Me.lblScelta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNomeFile
        '
        Me.lblNomeFile.AutoSize = True
        Me.lblNomeFile.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile.Name = "lblNomeFile"
        Me.lblNomeFile.Size = New System.Drawing.Size(0, 13)
        Me.lblNomeFile.TabIndex = 1
        '
        'lbl_F
        '
        Me.lbl_F.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F.Location = New System.Drawing.Point(8, 16)
        Me.lbl_F.Name = "lbl_F"
        Me.lbl_F.Size = New System.Drawing.Size(150, 20)
        Me.lbl_F.TabIndex = 0
        Me.lbl_F.Text = "File in elaborazione:"
        '
        'lblAvviso
        '
        Me.lblAvviso.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblAvviso.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvviso.ForeColor = System.Drawing.Color.Black
        Me.lblAvviso.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAvviso.Location = New System.Drawing.Point(37, 413)
        Me.lblAvviso.Name = "lblAvviso"
        Me.lblAvviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAvviso.Size = New System.Drawing.Size(418, 35)
        Me.lblAvviso.TabIndex = 53
        Me.lblAvviso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEsci
        '
        Me.btnEsci.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnEsci.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsci.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsci.Location = New System.Drawing.Point(618, 349)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(64, 32)
        Me.btnEsci.TabIndex = 52
        Me.btnEsci.Text = "Uscita"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'Util_GestDM10
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(707, 393)
        Me.Controls.Add(Me.pnlMsg)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblAvviso)
        Me.Controls.Add(Me.btnEsci)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Util_GestDM10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens  aggregato   Controllo  e correzione  file DM10  da inviare" & _
            " all'INPS"
        Me.pnlMsg.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pnlMsg As System.Windows.Forms.Panel
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents lbl_S As System.Windows.Forms.Label
    Friend WithEvents lblSalvaFile As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents btn_ctrl1 As System.Windows.Forms.Button
    Friend WithEvents lblControllo As System.Windows.Forms.Label
    Friend WithEvents lbl_C As System.Windows.Forms.Label
    Friend WithEvents btn_ctrl As System.Windows.Forms.Button
    Friend WithEvents btn_Gest1 As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btn_CC As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btn_V As System.Windows.Forms.Button
    Friend WithEvents lblValida As System.Windows.Forms.Label
    Friend WithEvents lbl_V As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblScelta As System.Windows.Forms.Label
    Friend WithEvents lblNomeFile As System.Windows.Forms.Label
    Friend WithEvents lbl_F As System.Windows.Forms.Label
    Friend WithEvents lblAvviso As System.Windows.Forms.Label
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents ChKPrelevaCC As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrelievo As System.Windows.Forms.Label
    Friend WithEvents lbl_P As System.Windows.Forms.Label
    Friend WithEvents btnContinua As System.Windows.Forms.Button

End Class
