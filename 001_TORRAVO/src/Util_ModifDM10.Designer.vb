<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Util_ModifDM10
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Util_ModifDM10))
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.dgDM10 = New System.Windows.Forms.DataGridView
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtStringaCA = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCSC = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMatricola = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCFAz = New System.Windows.Forms.TextBox
        Me.lblCodiceFiscale = New System.Windows.Forms.Label
        Me.txtDenomAZ = New System.Windows.Forms.TextBox
        Me.lblDenominazione = New System.Windows.Forms.Label
        Me.pnlErr = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.dgErrori = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlErrHelp = New System.Windows.Forms.Panel
        Me.lblHelpErr = New System.Windows.Forms.Label
        Me.btnOKHelp = New System.Windows.Forms.Button
        Me.lblTitHelp = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDataEsec = New System.Windows.Forms.TextBox
        Me.txtNumDipTempoDet = New System.Windows.Forms.TextBox
        Me.btnNuovaF = New System.Windows.Forms.Button
        Me.txtNumDipOccupati = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnNuovaD = New System.Windows.Forms.Button
        Me.btnNuovaB = New System.Windows.Forms.Button
        Me.dgQB = New System.Windows.Forms.DataGridView
        Me.txtNumDipRiga68 = New System.Windows.Forms.TextBox
        Me.btnControlla = New System.Windows.Forms.Button
        Me.dgQF = New System.Windows.Forms.DataGridView
        Me.btnESC = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optNONHA = New System.Windows.Forms.RadioButton
        Me.optHA = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.dgQD = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CompNO = New System.Windows.Forms.RadioButton
        Me.CompSI = New System.Windows.Forms.RadioButton
        Me.Panel4.SuspendLayout()
        CType(Me.dgDM10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlErr.SuspendLayout()
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlErrHelp.SuspendLayout()
        CType(Me.dgQB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgQF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgQD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.dgDM10)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Location = New System.Drawing.Point(8, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(264, 636)
        Me.Panel4.TabIndex = 144
        '
        'dgDM10
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDM10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgDM10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDM10.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgDM10.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgDM10.Location = New System.Drawing.Point(-1, 16)
        Me.dgDM10.MultiSelect = False
        Me.dgDM10.Name = "dgDM10"
        Me.dgDM10.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDM10.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgDM10.Size = New System.Drawing.Size(264, 619)
        Me.dgDM10.TabIndex = 159
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(0, -3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(263, 20)
        Me.Label14.TabIndex = 158
        Me.Label14.Text = "Scelta DM10 da correggere"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(278, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(682, 16)
        Me.Label11.TabIndex = 145
        Me.Label11.Text = "DM10"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtStringaCA)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtCSC)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtMatricola)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtCFAz)
        Me.Panel1.Controls.Add(Me.lblCodiceFiscale)
        Me.Panel1.Controls.Add(Me.txtDenomAZ)
        Me.Panel1.Controls.Add(Me.lblDenominazione)
        Me.Panel1.Location = New System.Drawing.Point(278, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(682, 71)
        Me.Panel1.TabIndex = 146
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(0, -1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(699, 16)
        Me.Label12.TabIndex = 140
        Me.Label12.Text = "Azienda"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStringaCA
        '
        Me.txtStringaCA.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtStringaCA.Location = New System.Drawing.Point(435, 42)
        Me.txtStringaCA.Name = "txtStringaCA"
        Me.txtStringaCA.ReadOnly = True
        Me.txtStringaCA.Size = New System.Drawing.Size(220, 18)
        Me.txtStringaCA.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label2.Location = New System.Drawing.Point(322, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Codici Autorizzazione"
        '
        'txtCSC
        '
        Me.txtCSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtCSC.Location = New System.Drawing.Point(240, 42)
        Me.txtCSC.Name = "txtCSC"
        Me.txtCSC.ReadOnly = True
        Me.txtCSC.Size = New System.Drawing.Size(56, 18)
        Me.txtCSC.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label3.Location = New System.Drawing.Point(208, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "CSC"
        '
        'txtMatricola
        '
        Me.txtMatricola.Location = New System.Drawing.Point(78, 40)
        Me.txtMatricola.Name = "txtMatricola"
        Me.txtMatricola.ReadOnly = True
        Me.txtMatricola.Size = New System.Drawing.Size(90, 20)
        Me.txtMatricola.TabIndex = 78
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label7.Location = New System.Drawing.Point(24, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 16)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Matricola"
        '
        'txtCFAz
        '
        Me.txtCFAz.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtCFAz.Location = New System.Drawing.Point(102, 19)
        Me.txtCFAz.Name = "txtCFAz"
        Me.txtCFAz.ReadOnly = True
        Me.txtCFAz.Size = New System.Drawing.Size(124, 18)
        Me.txtCFAz.TabIndex = 15
        '
        'lblCodiceFiscale
        '
        Me.lblCodiceFiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.lblCodiceFiscale.Location = New System.Drawing.Point(24, 21)
        Me.lblCodiceFiscale.Name = "lblCodiceFiscale"
        Me.lblCodiceFiscale.Size = New System.Drawing.Size(80, 16)
        Me.lblCodiceFiscale.TabIndex = 14
        Me.lblCodiceFiscale.Text = "Codice Fiscale"
        '
        'txtDenomAZ
        '
        Me.txtDenomAZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtDenomAZ.Location = New System.Drawing.Point(328, 19)
        Me.txtDenomAZ.Name = "txtDenomAZ"
        Me.txtDenomAZ.ReadOnly = True
        Me.txtDenomAZ.Size = New System.Drawing.Size(327, 18)
        Me.txtDenomAZ.TabIndex = 13
        '
        'lblDenominazione
        '
        Me.lblDenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.lblDenominazione.Location = New System.Drawing.Point(240, 21)
        Me.lblDenominazione.Name = "lblDenominazione"
        Me.lblDenominazione.Size = New System.Drawing.Size(88, 16)
        Me.lblDenominazione.TabIndex = 12
        Me.lblDenominazione.Text = "Denominazione"
        '
        'pnlErr
        '
        Me.pnlErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErr.Controls.Add(Me.Label15)
        Me.pnlErr.Controls.Add(Me.dgErrori)
        Me.pnlErr.Location = New System.Drawing.Point(278, 495)
        Me.pnlErr.Name = "pnlErr"
        Me.pnlErr.Size = New System.Drawing.Size(682, 102)
        Me.pnlErr.TabIndex = 148
        Me.pnlErr.Visible = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(-1, -1)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(682, 16)
        Me.Label15.TabIndex = 161
        Me.Label15.Text = "Errori relativi al DM10"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgErrori
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErrori.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgErrori.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgErrori.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgErrori.Location = New System.Drawing.Point(-1, 14)
        Me.dgErrori.MultiSelect = False
        Me.dgErrori.Name = "dgErrori"
        Me.dgErrori.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgErrori.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgErrori.Size = New System.Drawing.Size(682, 87)
        Me.dgErrori.TabIndex = 159
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.pnlErrHelp)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtDataEsec)
        Me.Panel2.Controls.Add(Me.txtNumDipTempoDet)
        Me.Panel2.Controls.Add(Me.btnNuovaF)
        Me.Panel2.Controls.Add(Me.txtNumDipOccupati)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.btnNuovaD)
        Me.Panel2.Controls.Add(Me.btnNuovaB)
        Me.Panel2.Controls.Add(Me.dgQB)
        Me.Panel2.Controls.Add(Me.txtNumDipRiga68)
        Me.Panel2.Controls.Add(Me.btnControlla)
        Me.Panel2.Controls.Add(Me.dgQF)
        Me.Panel2.Controls.Add(Me.btnESC)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Controls.Add(Me.dgQD)
        Me.Panel2.Location = New System.Drawing.Point(278, 77)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(682, 557)
        Me.Panel2.TabIndex = 147
        '
        'pnlErrHelp
        '
        Me.pnlErrHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErrHelp.Controls.Add(Me.lblHelpErr)
        Me.pnlErrHelp.Controls.Add(Me.btnOKHelp)
        Me.pnlErrHelp.Controls.Add(Me.lblTitHelp)
        Me.pnlErrHelp.Location = New System.Drawing.Point(-1, 310)
        Me.pnlErrHelp.Name = "pnlErrHelp"
        Me.pnlErrHelp.Size = New System.Drawing.Size(682, 108)
        Me.pnlErrHelp.TabIndex = 166
        Me.pnlErrHelp.Visible = False
        '
        'lblHelpErr
        '
        Me.lblHelpErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.lblHelpErr.Location = New System.Drawing.Point(25, 24)
        Me.lblHelpErr.Name = "lblHelpErr"
        Me.lblHelpErr.Size = New System.Drawing.Size(629, 52)
        Me.lblHelpErr.TabIndex = 3
        Me.lblHelpErr.Text = "Label17"
        '
        'btnOKHelp
        '
        Me.btnOKHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOKHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOKHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOKHelp.Location = New System.Drawing.Point(594, 80)
        Me.btnOKHelp.Name = "btnOKHelp"
        Me.btnOKHelp.Size = New System.Drawing.Size(49, 24)
        Me.btnOKHelp.TabIndex = 159
        Me.btnOKHelp.Text = "OK"
        Me.btnOKHelp.UseVisualStyleBackColor = False
        '
        'lblTitHelp
        '
        Me.lblTitHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitHelp.Location = New System.Drawing.Point(-11, -1)
        Me.lblTitHelp.Name = "lblTitHelp"
        Me.lblTitHelp.Size = New System.Drawing.Size(692, 16)
        Me.lblTitHelp.TabIndex = 158
        Me.lblTitHelp.Text = "Codice errore: "
        Me.lblTitHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(-1, 210)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(273, 16)
        Me.Label5.TabIndex = 155
        Me.Label5.Text = "Righe quadro D"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(-1, 334)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(428, 16)
        Me.Label6.TabIndex = 157
        Me.Label6.Text = "Righe quadro F"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(-1, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(568, 16)
        Me.Label4.TabIndex = 154
        Me.Label4.Text = "Righe quadro B"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataEsec
        '
        Me.txtDataEsec.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtDataEsec.Location = New System.Drawing.Point(91, 11)
        Me.txtDataEsec.Name = "txtDataEsec"
        Me.txtDataEsec.Size = New System.Drawing.Size(70, 18)
        Me.txtDataEsec.TabIndex = 149
        '
        'txtNumDipTempoDet
        '
        Me.txtNumDipTempoDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtNumDipTempoDet.Location = New System.Drawing.Point(352, 63)
        Me.txtNumDipTempoDet.Name = "txtNumDipTempoDet"
        Me.txtNumDipTempoDet.Size = New System.Drawing.Size(34, 18)
        Me.txtNumDipTempoDet.TabIndex = 174
        '
        'btnNuovaF
        '
        Me.btnNuovaF.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnNuovaF.Enabled = False
        Me.btnNuovaF.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.btnNuovaF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnNuovaF.Location = New System.Drawing.Point(438, 334)
        Me.btnNuovaF.Name = "btnNuovaF"
        Me.btnNuovaF.Size = New System.Drawing.Size(55, 22)
        Me.btnNuovaF.TabIndex = 164
        Me.btnNuovaF.Text = "Nuova"
        Me.btnNuovaF.UseVisualStyleBackColor = False
        '
        'txtNumDipOccupati
        '
        Me.txtNumDipOccupati.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtNumDipOccupati.Location = New System.Drawing.Point(134, 63)
        Me.txtNumDipOccupati.Name = "txtNumDipOccupati"
        Me.txtNumDipOccupati.Size = New System.Drawing.Size(31, 18)
        Me.txtNumDipOccupati.TabIndex = 175
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label8.Location = New System.Drawing.Point(3, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 16)
        Me.Label8.TabIndex = 173
        Me.Label8.Text = "Num. dipendenti occupati"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label9.Location = New System.Drawing.Point(186, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(165, 16)
        Me.Label9.TabIndex = 172
        Me.Label9.Text = "Num. dipendenti  tempo determ."
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label16.Location = New System.Drawing.Point(-1, 41)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(391, 16)
        Me.Label16.TabIndex = 167
        Me.Label16.Text = "Dati quadro A"
        '
        'btnNuovaD
        '
        Me.btnNuovaD.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnNuovaD.Enabled = False
        Me.btnNuovaD.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.btnNuovaD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnNuovaD.Location = New System.Drawing.Point(281, 210)
        Me.btnNuovaD.Name = "btnNuovaD"
        Me.btnNuovaD.Size = New System.Drawing.Size(56, 22)
        Me.btnNuovaD.TabIndex = 163
        Me.btnNuovaD.Text = "Nuova"
        Me.btnNuovaD.UseVisualStyleBackColor = False
        '
        'btnNuovaB
        '
        Me.btnNuovaB.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnNuovaB.Enabled = False
        Me.btnNuovaB.FlatAppearance.BorderSize = 0
        Me.btnNuovaB.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Bold)
        Me.btnNuovaB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnNuovaB.Location = New System.Drawing.Point(575, 86)
        Me.btnNuovaB.Name = "btnNuovaB"
        Me.btnNuovaB.Size = New System.Drawing.Size(51, 22)
        Me.btnNuovaB.TabIndex = 162
        Me.btnNuovaB.Text = "Nuova"
        Me.btnNuovaB.UseVisualStyleBackColor = False
        '
        'dgQB
        '
        Me.dgQB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgQB.Location = New System.Drawing.Point(-1, 100)
        Me.dgQB.MultiSelect = False
        Me.dgQB.Name = "dgQB"
        Me.dgQB.ReadOnly = True
        Me.dgQB.Size = New System.Drawing.Size(568, 107)
        Me.dgQB.TabIndex = 161
        '
        'txtNumDipRiga68
        '
        Me.txtNumDipRiga68.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.txtNumDipRiga68.Location = New System.Drawing.Point(596, 11)
        Me.txtNumDipRiga68.Name = "txtNumDipRiga68"
        Me.txtNumDipRiga68.Size = New System.Drawing.Size(70, 18)
        Me.txtNumDipRiga68.TabIndex = 160
        '
        'btnControlla
        '
        Me.btnControlla.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnControlla.Enabled = False
        Me.btnControlla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnControlla.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnControlla.Location = New System.Drawing.Point(306, 525)
        Me.btnControlla.Name = "btnControlla"
        Me.btnControlla.Size = New System.Drawing.Size(174, 24)
        Me.btnControlla.TabIndex = 159
        Me.btnControlla.Text = "Ricontrolla il file"
        Me.btnControlla.UseVisualStyleBackColor = False
        '
        'dgQF
        '
        Me.dgQF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgQF.Location = New System.Drawing.Point(-1, 348)
        Me.dgQF.MultiSelect = False
        Me.dgQF.Name = "dgQF"
        Me.dgQF.ReadOnly = True
        Me.dgQF.Size = New System.Drawing.Size(428, 64)
        Me.dgQF.TabIndex = 158
        '
        'btnESC
        '
        Me.btnESC.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnESC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnESC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnESC.Location = New System.Drawing.Point(8, 525)
        Me.btnESC.Name = "btnESC"
        Me.btnESC.Size = New System.Drawing.Size(78, 24)
        Me.btnESC.TabIndex = 147
        Me.btnESC.Text = "Uscita"
        Me.btnESC.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label13.Location = New System.Drawing.Point(465, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 16)
        Me.Label13.TabIndex = 152
        Me.Label13.Text = "Num. dipendenti Riga 68"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optNONHA)
        Me.GroupBox4.Controls.Add(Me.optHA)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.GroupBox4.Location = New System.Drawing.Point(178, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(134, 36)
        Me.GroupBox4.TabIndex = 151
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Trattenuta quota lavoro"
        '
        'optNONHA
        '
        Me.optNONHA.Location = New System.Drawing.Point(75, 12)
        Me.optNONHA.Name = "optNONHA"
        Me.optNONHA.Size = New System.Drawing.Size(65, 17)
        Me.optNONHA.TabIndex = 2
        Me.optNONHA.Text = "NO"
        '
        'optHA
        '
        Me.optHA.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.optHA.Location = New System.Drawing.Point(2, 13)
        Me.optHA.Name = "optHA"
        Me.optHA.Size = New System.Drawing.Size(53, 17)
        Me.optHA.TabIndex = 1
        Me.optHA.Text = "SI"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.Label10.Location = New System.Drawing.Point(5, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 16)
        Me.Label10.TabIndex = 148
        Me.Label10.Text = "Data esecutività"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Enabled = False
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(492, 525)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(174, 24)
        Me.btnOK.TabIndex = 146
        Me.btnOK.Text = "Conferma i dati del DM10"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'dgQD
        '
        Me.dgQD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgQD.Location = New System.Drawing.Point(-1, 224)
        Me.dgQD.MultiSelect = False
        Me.dgQD.Name = "dgQD"
        Me.dgQD.ReadOnly = True
        Me.dgQD.Size = New System.Drawing.Size(273, 107)
        Me.dgQD.TabIndex = 156
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CompNO)
        Me.GroupBox1.Controls.Add(Me.CompSI)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(323, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(134, 36)
        Me.GroupBox1.TabIndex = 176
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Compensazione su F24"
        '
        'CompNO
        '
        Me.CompNO.Location = New System.Drawing.Point(75, 12)
        Me.CompNO.Name = "CompNO"
        Me.CompNO.Size = New System.Drawing.Size(65, 17)
        Me.CompNO.TabIndex = 2
        Me.CompNO.Text = "NO"
        '
        'CompSI
        '
        Me.CompSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!)
        Me.CompSI.Location = New System.Drawing.Point(2, 13)
        Me.CompSI.Name = "CompSI"
        Me.CompSI.Size = New System.Drawing.Size(53, 17)
        Me.CompSI.TabIndex = 1
        Me.CompSI.Text = "SI"
        '
        'Util_ModifDM10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 639)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlErr)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Util_ModifDM10"
        Me.Text = "INPS - UniEMens  aggregato   Controllo  e correzione   DM10  "
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgDM10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlErr.ResumeLayout(False)
        CType(Me.dgErrori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlErrHelp.ResumeLayout(False)
        CType(Me.dgQB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgQF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgQD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dgDM10 As System.Windows.Forms.DataGridView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtStringaCA As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCSC As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMatricola As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCFAz As System.Windows.Forms.TextBox
    Friend WithEvents lblCodiceFiscale As System.Windows.Forms.Label
    Friend WithEvents txtDenomAZ As System.Windows.Forms.TextBox
    Friend WithEvents lblDenominazione As System.Windows.Forms.Label
    Friend WithEvents pnlErr As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dgErrori As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlErrHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHelpErr As System.Windows.Forms.Label
    Friend WithEvents btnOKHelp As System.Windows.Forms.Button
    Friend WithEvents lblTitHelp As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDataEsec As System.Windows.Forms.TextBox
    Friend WithEvents txtNumDipTempoDet As System.Windows.Forms.TextBox
    Friend WithEvents btnNuovaF As System.Windows.Forms.Button
    Friend WithEvents txtNumDipOccupati As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnNuovaD As System.Windows.Forms.Button
    Friend WithEvents btnNuovaB As System.Windows.Forms.Button
    Friend WithEvents dgQB As System.Windows.Forms.DataGridView
    Friend WithEvents txtNumDipRiga68 As System.Windows.Forms.TextBox
    Friend WithEvents btnControlla As System.Windows.Forms.Button
    Friend WithEvents dgQF As System.Windows.Forms.DataGridView
    Friend WithEvents btnESC As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optNONHA As System.Windows.Forms.RadioButton
    Friend WithEvents optHA As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dgQD As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CompNO As System.Windows.Forms.RadioButton
    Friend WithEvents CompSI As System.Windows.Forms.RadioButton
End Class
