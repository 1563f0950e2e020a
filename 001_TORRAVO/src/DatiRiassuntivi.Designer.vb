<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatiRiassuntivi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatiRiassuntivi))
        Me.pnlErr = New System.Windows.Forms.Panel()
        Me.btnErr = New System.Windows.Forms.Button()
        Me.lblMsgErr6 = New System.Windows.Forms.Label()
        Me.lblMsgErr5 = New System.Windows.Forms.Label()
        Me.lblMsgErr4 = New System.Windows.Forms.Label()
        Me.lblMsgErr3 = New System.Windows.Forms.Label()
        Me.lblMsgErr2 = New System.Windows.Forms.Label()
        Me.lblMsgErr1 = New System.Windows.Forms.Label()
        Me.GbUnif = New System.Windows.Forms.GroupBox()
        Me.btnVis = New System.Windows.Forms.Button()
        Me.TxtTotDen = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtTotDM10 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtCollab = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtPosContr = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtTotAz = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblMsgInit = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnEsc = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.CbTipo = New System.Windows.Forms.ComboBox()
        Me.TxtSedeINPS = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtCFSH = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtRagSoc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtCFPers = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCFSogg = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlErr.SuspendLayout()
        Me.GbUnif.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlErr
        '
        Me.pnlErr.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlErr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErr.Controls.Add(Me.btnErr)
        Me.pnlErr.Controls.Add(Me.lblMsgErr6)
        Me.pnlErr.Controls.Add(Me.lblMsgErr5)
        Me.pnlErr.Controls.Add(Me.lblMsgErr4)
        Me.pnlErr.Controls.Add(Me.lblMsgErr3)
        Me.pnlErr.Controls.Add(Me.lblMsgErr2)
        Me.pnlErr.Controls.Add(Me.lblMsgErr1)
        Me.pnlErr.Location = New System.Drawing.Point(143, 145)
        Me.pnlErr.Name = "pnlErr"
        Me.pnlErr.Size = New System.Drawing.Size(579, 220)
        Me.pnlErr.TabIndex = 59
        Me.pnlErr.Visible = False
        '
        'btnErr
        '
        Me.btnErr.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnErr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnErr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnErr.Location = New System.Drawing.Point(248, 185)
        Me.btnErr.Name = "btnErr"
        Me.btnErr.Size = New System.Drawing.Size(64, 23)
        Me.btnErr.TabIndex = 54
        Me.btnErr.Text = "OK"
        Me.btnErr.UseVisualStyleBackColor = False
        '
        'lblMsgErr6
        '
        Me.lblMsgErr6.BackColor = System.Drawing.Color.White
        Me.lblMsgErr6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr6.ForeColor = System.Drawing.Color.Red
        Me.lblMsgErr6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgErr6.Location = New System.Drawing.Point(20, 151)
        Me.lblMsgErr6.Name = "lblMsgErr6"
        Me.lblMsgErr6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblMsgErr6.Size = New System.Drawing.Size(534, 31)
        Me.lblMsgErr6.TabIndex = 53
        Me.lblMsgErr6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMsgErr6.Visible = False
        '
        'lblMsgErr5
        '
        Me.lblMsgErr5.BackColor = System.Drawing.Color.White
        Me.lblMsgErr5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr5.ForeColor = System.Drawing.Color.Red
        Me.lblMsgErr5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgErr5.Location = New System.Drawing.Point(20, 122)
        Me.lblMsgErr5.Name = "lblMsgErr5"
        Me.lblMsgErr5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblMsgErr5.Size = New System.Drawing.Size(534, 36)
        Me.lblMsgErr5.TabIndex = 52
        Me.lblMsgErr5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMsgErr5.Visible = False
        '
        'lblMsgErr4
        '
        Me.lblMsgErr4.BackColor = System.Drawing.Color.White
        Me.lblMsgErr4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr4.ForeColor = System.Drawing.Color.Red
        Me.lblMsgErr4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgErr4.Location = New System.Drawing.Point(20, 93)
        Me.lblMsgErr4.Name = "lblMsgErr4"
        Me.lblMsgErr4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblMsgErr4.Size = New System.Drawing.Size(534, 36)
        Me.lblMsgErr4.TabIndex = 51
        Me.lblMsgErr4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMsgErr4.Visible = False
        '
        'lblMsgErr3
        '
        Me.lblMsgErr3.BackColor = System.Drawing.Color.White
        Me.lblMsgErr3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr3.ForeColor = System.Drawing.Color.Red
        Me.lblMsgErr3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgErr3.Location = New System.Drawing.Point(20, 64)
        Me.lblMsgErr3.Name = "lblMsgErr3"
        Me.lblMsgErr3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblMsgErr3.Size = New System.Drawing.Size(534, 36)
        Me.lblMsgErr3.TabIndex = 50
        Me.lblMsgErr3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMsgErr3.Visible = False
        '
        'lblMsgErr2
        '
        Me.lblMsgErr2.BackColor = System.Drawing.Color.White
        Me.lblMsgErr2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr2.ForeColor = System.Drawing.Color.Red
        Me.lblMsgErr2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgErr2.Location = New System.Drawing.Point(20, 37)
        Me.lblMsgErr2.Name = "lblMsgErr2"
        Me.lblMsgErr2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblMsgErr2.Size = New System.Drawing.Size(534, 36)
        Me.lblMsgErr2.TabIndex = 49
        Me.lblMsgErr2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMsgErr2.Visible = False
        '
        'lblMsgErr1
        '
        Me.lblMsgErr1.BackColor = System.Drawing.Color.White
        Me.lblMsgErr1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgErr1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgErr1.ForeColor = System.Drawing.Color.Red
        Me.lblMsgErr1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgErr1.Location = New System.Drawing.Point(20, 9)
        Me.lblMsgErr1.Name = "lblMsgErr1"
        Me.lblMsgErr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblMsgErr1.Size = New System.Drawing.Size(534, 32)
        Me.lblMsgErr1.TabIndex = 48
        Me.lblMsgErr1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMsgErr1.Visible = False
        '
        'GbUnif
        '
        Me.GbUnif.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.GbUnif.Controls.Add(Me.btnVis)
        Me.GbUnif.Controls.Add(Me.TxtTotDen)
        Me.GbUnif.Controls.Add(Me.Label11)
        Me.GbUnif.Controls.Add(Me.TxtTotDM10)
        Me.GbUnif.Controls.Add(Me.Label10)
        Me.GbUnif.Controls.Add(Me.TxtCollab)
        Me.GbUnif.Controls.Add(Me.Label9)
        Me.GbUnif.Controls.Add(Me.TxtPosContr)
        Me.GbUnif.Controls.Add(Me.Label8)
        Me.GbUnif.Controls.Add(Me.TxtTotAz)
        Me.GbUnif.Controls.Add(Me.Label7)
        Me.GbUnif.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GbUnif.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GbUnif.Location = New System.Drawing.Point(9, 11)
        Me.GbUnif.Name = "GbUnif"
        Me.GbUnif.Size = New System.Drawing.Size(864, 71)
        Me.GbUnif.TabIndex = 56
        Me.GbUnif.TabStop = False
        Me.GbUnif.Tag = ""
        Me.GbUnif.Text = "Contenuto del file UniEMens aggregato"
        '
        'btnVis
        '
        Me.btnVis.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnVis.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnVis.Location = New System.Drawing.Point(770, 37)
        Me.btnVis.Name = "btnVis"
        Me.btnVis.Size = New System.Drawing.Size(88, 23)
        Me.btnVis.TabIndex = 44
        Me.btnVis.Text = "Visualizza"
        Me.btnVis.UseVisualStyleBackColor = False
        '
        'TxtTotDen
        '
        Me.TxtTotDen.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtTotDen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTotDen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TxtTotDen.ForeColor = System.Drawing.Color.Gray
        Me.TxtTotDen.Location = New System.Drawing.Point(468, 40)
        Me.TxtTotDen.Name = "TxtTotDen"
        Me.TxtTotDen.ReadOnly = True
        Me.TxtTotDen.Size = New System.Drawing.Size(55, 15)
        Me.TxtTotDen.TabIndex = 9
        Me.TxtTotDen.TabStop = False
        Me.TxtTotDen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(429, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(145, 23)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Denunce individuali"
        '
        'TxtTotDM10
        '
        Me.TxtTotDM10.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtTotDM10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTotDM10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TxtTotDM10.ForeColor = System.Drawing.Color.Gray
        Me.TxtTotDM10.Location = New System.Drawing.Point(314, 40)
        Me.TxtTotDM10.Name = "TxtTotDM10"
        Me.TxtTotDM10.ReadOnly = True
        Me.TxtTotDM10.Size = New System.Drawing.Size(46, 15)
        Me.TxtTotDM10.TabIndex = 7
        Me.TxtTotDM10.TabStop = False
        Me.TxtTotDM10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(311, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 23)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = " DM10"
        '
        'TxtCollab
        '
        Me.TxtCollab.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtCollab.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCollab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TxtCollab.ForeColor = System.Drawing.Color.Gray
        Me.TxtCollab.Location = New System.Drawing.Point(632, 40)
        Me.TxtCollab.Name = "TxtCollab"
        Me.TxtCollab.ReadOnly = True
        Me.TxtCollab.Size = New System.Drawing.Size(56, 15)
        Me.TxtCollab.TabIndex = 5
        Me.TxtCollab.TabStop = False
        Me.TxtCollab.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(613, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(121, 23)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Collaboratori"
        '
        'TxtPosContr
        '
        Me.TxtPosContr.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtPosContr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPosContr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TxtPosContr.ForeColor = System.Drawing.Color.Gray
        Me.TxtPosContr.Location = New System.Drawing.Point(150, 40)
        Me.TxtPosContr.Name = "TxtPosContr"
        Me.TxtPosContr.ReadOnly = True
        Me.TxtPosContr.Size = New System.Drawing.Size(56, 15)
        Me.TxtPosContr.TabIndex = 3
        Me.TxtPosContr.TabStop = False
        Me.TxtPosContr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(111, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(169, 23)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Posizioni  contributive"
        '
        'TxtTotAz
        '
        Me.TxtTotAz.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtTotAz.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTotAz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TxtTotAz.ForeColor = System.Drawing.Color.Gray
        Me.TxtTotAz.Location = New System.Drawing.Point(29, 40)
        Me.TxtTotAz.Name = "TxtTotAz"
        Me.TxtTotAz.ReadOnly = True
        Me.TxtTotAz.Size = New System.Drawing.Size(47, 15)
        Me.TxtTotAz.TabIndex = 1
        Me.TxtTotAz.TabStop = False
        Me.TxtTotAz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtTotAz.WordWrap = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(24, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 23)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Aziende"
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Font = New System.Drawing.Font("Arial", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.lblTitolo.Location = New System.Drawing.Point(185, 122)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(496, 17)
        Me.lblTitolo.TabIndex = 58
        Me.lblTitolo.Text = "Verificare la correttezza dei dati inseriti ed eventualmente correggerli  "
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.lblMsgInit)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btnEsc)
        Me.GroupBox1.Controls.Add(Me.BtnOK)
        Me.GroupBox1.Controls.Add(Me.CbTipo)
        Me.GroupBox1.Controls.Add(Me.TxtSedeINPS)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TxtCFSH)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TxtRagSoc)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtCFPers)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCFSogg)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNomeFile)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(9, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(864, 250)
        Me.GroupBox1.TabIndex = 57
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File UniEMens"
        '
        'lblMsgInit
        '
        Me.lblMsgInit.BackColor = System.Drawing.Color.White
        Me.lblMsgInit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsgInit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgInit.ForeColor = System.Drawing.Color.Red
        Me.lblMsgInit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsgInit.Location = New System.Drawing.Point(104, 171)
        Me.lblMsgInit.Name = "lblMsgInit"
        Me.lblMsgInit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsgInit.Size = New System.Drawing.Size(600, 36)
        Me.lblMsgInit.TabIndex = 57
        Me.lblMsgInit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMsgInit.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(432, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Tipologia soggetto mittente"
        '
        'btnEsc
        '
        Me.btnEsc.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsc.Location = New System.Drawing.Point(770, 207)
        Me.btnEsc.Name = "btnEsc"
        Me.btnEsc.Size = New System.Drawing.Size(88, 23)
        Me.btnEsc.TabIndex = 42
        Me.btnEsc.Text = "Uscita"
        Me.btnEsc.UseVisualStyleBackColor = False
        '
        'BtnOK
        '
        Me.BtnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.BtnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.BtnOK.Location = New System.Drawing.Point(770, 178)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(88, 23)
        Me.BtnOK.TabIndex = 43
        Me.BtnOK.Text = "Conferma"
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'CbTipo
        '
        Me.CbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTipo.Items.AddRange(New Object() {"Azienda", "Consulente del lavoro", "Associazione di categoria", "Avvocato", "Dottore commercialista ed esperto contabile", "C.E.D."})
        Me.CbTipo.Location = New System.Drawing.Point(368, 84)
        Me.CbTipo.Name = "CbTipo"
        Me.CbTipo.Size = New System.Drawing.Size(289, 21)
        Me.CbTipo.TabIndex = 16
        '
        'TxtSedeINPS
        '
        Me.TxtSedeINPS.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtSedeINPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSedeINPS.Location = New System.Drawing.Point(686, 137)
        Me.TxtSedeINPS.MaxLength = 6
        Me.TxtSedeINPS.Name = "TxtSedeINPS"
        Me.TxtSedeINPS.Size = New System.Drawing.Size(72, 20)
        Me.TxtSedeINPS.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(646, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 23)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Sede INPS di riferimento"
        '
        'TxtCFSH
        '
        Me.TxtCFSH.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCFSH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCFSH.Location = New System.Drawing.Point(362, 137)
        Me.TxtCFSH.MaxLength = 16
        Me.TxtCFSH.Name = "TxtCFSH"
        Me.TxtCFSH.Size = New System.Drawing.Size(202, 20)
        Me.TxtCFSH.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(380, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 23)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Cod. fisc. Software House"
        '
        'TxtRagSoc
        '
        Me.TxtRagSoc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtRagSoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRagSoc.Location = New System.Drawing.Point(12, 84)
        Me.TxtRagSoc.MaxLength = 50
        Me.TxtRagSoc.Name = "TxtRagSoc"
        Me.TxtRagSoc.Size = New System.Drawing.Size(343, 20)
        Me.TxtRagSoc.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(59, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 23)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Ragione sociale soggetto mittente"
        '
        'TxtCFPers
        '
        Me.TxtCFPers.AcceptsTab = True
        Me.TxtCFPers.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCFPers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCFPers.Location = New System.Drawing.Point(71, 138)
        Me.TxtCFPers.MaxLength = 16
        Me.TxtCFPers.Name = "TxtCFPers"
        Me.TxtCFPers.Size = New System.Drawing.Size(178, 20)
        Me.TxtCFPers.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(43, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(251, 23)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Cod. fisc. persona mittente (titolare PIN)"
        '
        'txtCFSogg
        '
        Me.txtCFSogg.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCFSogg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCFSogg.Location = New System.Drawing.Point(670, 84)
        Me.txtCFSogg.MaxLength = 16
        Me.txtCFSogg.Name = "txtCFSogg"
        Me.txtCFSogg.Size = New System.Drawing.Size(183, 20)
        Me.txtCFSogg.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(677, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 23)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Cod. fisc. soggetto mittente"
        '
        'txtNomeFile
        '
        Me.txtNomeFile.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNomeFile.Location = New System.Drawing.Point(362, 19)
        Me.txtNomeFile.MaxLength = 100
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.Size = New System.Drawing.Size(473, 22)
        Me.txtNomeFile.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(8, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(331, 23)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Radice del nome del file UniEMens da inviare all'INPS: "
        '
        'DatiRiassuntivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(883, 405)
        Me.Controls.Add(Me.pnlErr)
        Me.Controls.Add(Me.GbUnif)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DatiRiassuntivi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens aggregato    Acquisizione/variazione dati necessari alla creazio" & _
            "ne del file "
        Me.pnlErr.ResumeLayout(False)
        Me.GbUnif.ResumeLayout(False)
        Me.GbUnif.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlErr As System.Windows.Forms.Panel
    Friend WithEvents btnErr As System.Windows.Forms.Button
    Friend WithEvents lblMsgErr6 As System.Windows.Forms.Label
    Friend WithEvents lblMsgErr5 As System.Windows.Forms.Label
    Friend WithEvents lblMsgErr4 As System.Windows.Forms.Label
    Friend WithEvents lblMsgErr3 As System.Windows.Forms.Label
    Friend WithEvents lblMsgErr2 As System.Windows.Forms.Label
    Friend WithEvents lblMsgErr1 As System.Windows.Forms.Label
    Friend WithEvents GbUnif As System.Windows.Forms.GroupBox
    Friend WithEvents btnVis As System.Windows.Forms.Button
    Friend WithEvents TxtTotDen As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtTotDM10 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtCollab As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtPosContr As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Protected WithEvents TxtTotAz As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMsgInit As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnEsc As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents CbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSedeINPS As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtCFSH As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtRagSoc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtCFPers As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCFSogg As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
