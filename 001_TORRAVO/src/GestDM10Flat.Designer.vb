<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestDM10Flat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestDM10Flat))
        Me.Panel1_Uni = New System.Windows.Forms.Panel()
        Me.pnlFineElab_Uni = New System.Windows.Forms.Panel()
        Me.lblMsg_Uni = New System.Windows.Forms.Label()
        Me.lpnlUnif_Uni = New System.Windows.Forms.Panel()
        Me.btnContinuaElab_Uni = New System.Windows.Forms.Button()
        Me.lbl_D_Uni = New System.Windows.Forms.Label()
        Me.pnlFile_Uni = New System.Windows.Forms.Panel()
        Me.lbl_F1_Uni = New System.Windows.Forms.Label()
        Me.lblNomeFile_Uni = New System.Windows.Forms.Label()
        Me.lbl_F_Uni = New System.Windows.Forms.Label()
        Me.btnEsc_DM = New System.Windows.Forms.Button()
        Me.Panel1_Zip = New System.Windows.Forms.Panel()
        Me.pnlDecript_Zip = New System.Windows.Forms.Panel()
        Me.lbl_T_Zip = New System.Windows.Forms.Label()
        Me.pnlXSD_Zip = New System.Windows.Forms.Panel()
        Me.btnContinuaElab_Zip = New System.Windows.Forms.Button()
        Me.btnEsito_Zip = New System.Windows.Forms.Button()
        Me.lbl_D_Zip = New System.Windows.Forms.Label()
        Me.pnlFile_Zip = New System.Windows.Forms.Panel()
        Me.btnContinuaEMZip = New System.Windows.Forms.Button()
        Me.lblNomeFile_Zip = New System.Windows.Forms.Label()
        Me.lbl_F_Zip = New System.Windows.Forms.Label()
        Me.pnlFineElab_Zip = New System.Windows.Forms.Panel()
        Me.lblMsg_Zip = New System.Windows.Forms.Label()
        Me.Panel1_EM = New System.Windows.Forms.Panel()
        Me.pnlFineElab_EM = New System.Windows.Forms.Panel()
        Me.lblMsg_EM = New System.Windows.Forms.Label()
        Me.pnlXSD_EM = New System.Windows.Forms.Panel()
        Me.btnContinuaElab_EM = New System.Windows.Forms.Button()
        Me.btnEsito_EM = New System.Windows.Forms.Button()
        Me.lbl_D_EM = New System.Windows.Forms.Label()
        Me.pnlFile_EM = New System.Windows.Forms.Panel()
        Me.btnContinuaEM = New System.Windows.Forms.Button()
        Me.lblNomeFile_EM = New System.Windows.Forms.Label()
        Me.lbl_F_EM = New System.Windows.Forms.Label()
        Me.Panel1_DM = New System.Windows.Forms.Panel()
        Me.pnlFineElab_DM = New System.Windows.Forms.Panel()
        Me.lblMsg_DM = New System.Windows.Forms.Label()
        Me.pnlFile_DM = New System.Windows.Forms.Panel()
        Me.btnOK_EM = New System.Windows.Forms.Button()
        Me.lblNomeFile_DM = New System.Windows.Forms.Label()
        Me.lbl_F_DM = New System.Windows.Forms.Label()
        Me.pnlFlatXML_DM = New System.Windows.Forms.Panel()
        Me.btnNO_DM = New System.Windows.Forms.Button()
        Me.btnSI_DM = New System.Windows.Forms.Button()
        Me.lbl_T_DM = New System.Windows.Forms.Label()
        Me.Panel1_Uni.SuspendLayout()
        Me.pnlFineElab_Uni.SuspendLayout()
        Me.lpnlUnif_Uni.SuspendLayout()
        Me.pnlFile_Uni.SuspendLayout()
        Me.Panel1_Zip.SuspendLayout()
        Me.pnlDecript_Zip.SuspendLayout()
        Me.pnlXSD_Zip.SuspendLayout()
        Me.pnlFile_Zip.SuspendLayout()
        Me.pnlFineElab_Zip.SuspendLayout()
        Me.Panel1_EM.SuspendLayout()
        Me.pnlFineElab_EM.SuspendLayout()
        Me.pnlXSD_EM.SuspendLayout()
        Me.pnlFile_EM.SuspendLayout()
        Me.Panel1_DM.SuspendLayout()
        Me.pnlFineElab_DM.SuspendLayout()
        Me.pnlFile_DM.SuspendLayout()
        Me.pnlFlatXML_DM.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1_Uni
        '
        Me.Panel1_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_Uni.Controls.Add(Me.pnlFineElab_Uni)
        Me.Panel1_Uni.Controls.Add(Me.lpnlUnif_Uni)
        Me.Panel1_Uni.Controls.Add(Me.pnlFile_Uni)
        Me.Panel1_Uni.Location = New System.Drawing.Point(1, 264)
        Me.Panel1_Uni.Name = "Panel1_Uni"
        Me.Panel1_Uni.Size = New System.Drawing.Size(790, 160)
        Me.Panel1_Uni.TabIndex = 40
        Me.Panel1_Uni.Visible = False
        '
        'pnlFineElab_Uni
        '
        Me.pnlFineElab_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFineElab_Uni.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFineElab_Uni.Controls.Add(Me.lblMsg_Uni)
        Me.pnlFineElab_Uni.Location = New System.Drawing.Point(10, 120)
        Me.pnlFineElab_Uni.Name = "pnlFineElab_Uni"
        Me.pnlFineElab_Uni.Size = New System.Drawing.Size(770, 40)
        Me.pnlFineElab_Uni.TabIndex = 31
        Me.pnlFineElab_Uni.Visible = False
        '
        'lblMsg_Uni
        '
        Me.lblMsg_Uni.BackColor = System.Drawing.Color.White
        Me.lblMsg_Uni.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg_Uni.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg_Uni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMsg_Uni.Location = New System.Drawing.Point(20, 6)
        Me.lblMsg_Uni.Name = "lblMsg_Uni"
        Me.lblMsg_Uni.Size = New System.Drawing.Size(730, 26)
        Me.lblMsg_Uni.TabIndex = 1
        Me.lblMsg_Uni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lpnlUnif_Uni
        '
        Me.lpnlUnif_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lpnlUnif_Uni.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lpnlUnif_Uni.Controls.Add(Me.btnContinuaElab_Uni)
        Me.lpnlUnif_Uni.Controls.Add(Me.lbl_D_Uni)
        Me.lpnlUnif_Uni.Location = New System.Drawing.Point(10, 75)
        Me.lpnlUnif_Uni.Name = "lpnlUnif_Uni"
        Me.lpnlUnif_Uni.Size = New System.Drawing.Size(770, 40)
        Me.lpnlUnif_Uni.TabIndex = 30
        Me.lpnlUnif_Uni.Visible = False
        '
        'btnContinuaElab_Uni
        '
        Me.btnContinuaElab_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaElab_Uni.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaElab_Uni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaElab_Uni.Location = New System.Drawing.Point(677, 8)
        Me.btnContinuaElab_Uni.Name = "btnContinuaElab_Uni"
        Me.btnContinuaElab_Uni.Size = New System.Drawing.Size(73, 24)
        Me.btnContinuaElab_Uni.TabIndex = 29
        Me.btnContinuaElab_Uni.Text = "Continua"
        Me.btnContinuaElab_Uni.UseVisualStyleBackColor = False
        Me.btnContinuaElab_Uni.Visible = False
        '
        'lbl_D_Uni
        '
        Me.lbl_D_Uni.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_Uni.Location = New System.Drawing.Point(10, 10)
        Me.lbl_D_Uni.Name = "lbl_D_Uni"
        Me.lbl_D_Uni.Size = New System.Drawing.Size(661, 20)
        Me.lbl_D_Uni.TabIndex = 3
        Me.lbl_D_Uni.Text = "Generazione UniEMens"
        '
        'pnlFile_Uni
        '
        Me.pnlFile_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_Uni.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_Uni.Controls.Add(Me.lbl_F1_Uni)
        Me.pnlFile_Uni.Controls.Add(Me.lblNomeFile_Uni)
        Me.pnlFile_Uni.Controls.Add(Me.lbl_F_Uni)
        Me.pnlFile_Uni.Location = New System.Drawing.Point(10, 5)
        Me.pnlFile_Uni.Name = "pnlFile_Uni"
        Me.pnlFile_Uni.Size = New System.Drawing.Size(770, 65)
        Me.pnlFile_Uni.TabIndex = 29
        '
        'lbl_F1_Uni
        '
        Me.lbl_F1_Uni.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F1_Uni.Location = New System.Drawing.Point(10, 31)
        Me.lbl_F1_Uni.Name = "lbl_F1_Uni"
        Me.lbl_F1_Uni.Size = New System.Drawing.Size(744, 28)
        Me.lbl_F1_Uni.TabIndex = 7
        Me.lbl_F1_Uni.Text = "File EMens elaborato:"
        Me.lbl_F1_Uni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNomeFile_Uni
        '
        Me.lblNomeFile_Uni.AutoSize = True
        Me.lblNomeFile_Uni.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_Uni.Name = "lblNomeFile_Uni"
        Me.lblNomeFile_Uni.Size = New System.Drawing.Size(0, 20)
        Me.lblNomeFile_Uni.TabIndex = 1
        '
        'lbl_F_Uni
        '
        Me.lbl_F_Uni.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F_Uni.Location = New System.Drawing.Point(10, 3)
        Me.lbl_F_Uni.Name = "lbl_F_Uni"
        Me.lbl_F_Uni.Size = New System.Drawing.Size(740, 28)
        Me.lbl_F_Uni.TabIndex = 0
        Me.lbl_F_Uni.Text = "File DM10 elaborato:"
        Me.lbl_F_Uni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEsc_DM
        '
        Me.btnEsc_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsc_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsc_DM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsc_DM.Location = New System.Drawing.Point(690, 450)
        Me.btnEsc_DM.Name = "btnEsc_DM"
        Me.btnEsc_DM.Size = New System.Drawing.Size(72, 24)
        Me.btnEsc_DM.TabIndex = 37
        Me.btnEsc_DM.Text = "Uscita"
        Me.btnEsc_DM.UseVisualStyleBackColor = False
        '
        'Panel1_Zip
        '
        Me.Panel1_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_Zip.Controls.Add(Me.pnlDecript_Zip)
        Me.Panel1_Zip.Controls.Add(Me.pnlXSD_Zip)
        Me.Panel1_Zip.Controls.Add(Me.pnlFile_Zip)
        Me.Panel1_Zip.Controls.Add(Me.pnlFineElab_Zip)
        Me.Panel1_Zip.Location = New System.Drawing.Point(1, 114)
        Me.Panel1_Zip.Name = "Panel1_Zip"
        Me.Panel1_Zip.Size = New System.Drawing.Size(790, 190)
        Me.Panel1_Zip.TabIndex = 39
        Me.Panel1_Zip.Visible = False
        '
        'pnlDecript_Zip
        '
        Me.pnlDecript_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlDecript_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDecript_Zip.Controls.Add(Me.lbl_T_Zip)
        Me.pnlDecript_Zip.Location = New System.Drawing.Point(10, 55)
        Me.pnlDecript_Zip.Name = "pnlDecript_Zip"
        Me.pnlDecript_Zip.Size = New System.Drawing.Size(770, 40)
        Me.pnlDecript_Zip.TabIndex = 68
        Me.pnlDecript_Zip.Visible = False
        '
        'lbl_T_Zip
        '
        Me.lbl_T_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_T_Zip.Location = New System.Drawing.Point(10, 5)
        Me.lbl_T_Zip.Name = "lbl_T_Zip"
        Me.lbl_T_Zip.Size = New System.Drawing.Size(740, 28)
        Me.lbl_T_Zip.TabIndex = 3
        Me.lbl_T_Zip.Text = "Normalizzazione file "
        Me.lbl_T_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlXSD_Zip
        '
        Me.pnlXSD_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlXSD_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlXSD_Zip.Controls.Add(Me.btnContinuaElab_Zip)
        Me.pnlXSD_Zip.Controls.Add(Me.btnEsito_Zip)
        Me.pnlXSD_Zip.Controls.Add(Me.lbl_D_Zip)
        Me.pnlXSD_Zip.Location = New System.Drawing.Point(10, 100)
        Me.pnlXSD_Zip.Name = "pnlXSD_Zip"
        Me.pnlXSD_Zip.Size = New System.Drawing.Size(770, 40)
        Me.pnlXSD_Zip.TabIndex = 30
        '
        'btnContinuaElab_Zip
        '
        Me.btnContinuaElab_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaElab_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaElab_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaElab_Zip.Location = New System.Drawing.Point(633, 6)
        Me.btnContinuaElab_Zip.Name = "btnContinuaElab_Zip"
        Me.btnContinuaElab_Zip.Size = New System.Drawing.Size(117, 24)
        Me.btnContinuaElab_Zip.TabIndex = 34
        Me.btnContinuaElab_Zip.Text = "Crea uniEMens"
        Me.btnContinuaElab_Zip.UseVisualStyleBackColor = False
        Me.btnContinuaElab_Zip.Visible = False
        '
        'btnEsito_Zip
        '
        Me.btnEsito_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsito_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsito_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsito_Zip.Location = New System.Drawing.Point(704, 6)
        Me.btnEsito_Zip.Name = "btnEsito_Zip"
        Me.btnEsito_Zip.Size = New System.Drawing.Size(46, 23)
        Me.btnEsito_Zip.TabIndex = 5
        Me.btnEsito_Zip.Text = "Esito"
        Me.btnEsito_Zip.UseVisualStyleBackColor = False
        Me.btnEsito_Zip.Visible = False
        '
        'lbl_D_Zip
        '
        Me.lbl_D_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_Zip.Location = New System.Drawing.Point(10, 5)
        Me.lbl_D_Zip.Name = "lbl_D_Zip"
        Me.lbl_D_Zip.Size = New System.Drawing.Size(617, 28)
        Me.lbl_D_Zip.TabIndex = 3
        Me.lbl_D_Zip.Text = "Importazione e validazione"
        Me.lbl_D_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFile_Zip
        '
        Me.pnlFile_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_Zip.Controls.Add(Me.btnContinuaEMZip)
        Me.pnlFile_Zip.Controls.Add(Me.lblNomeFile_Zip)
        Me.pnlFile_Zip.Controls.Add(Me.lbl_F_Zip)
        Me.pnlFile_Zip.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_Zip.Name = "pnlFile_Zip"
        Me.pnlFile_Zip.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_Zip.TabIndex = 29
        '
        'btnContinuaEMZip
        '
        Me.btnContinuaEMZip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaEMZip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaEMZip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaEMZip.Location = New System.Drawing.Point(681, 6)
        Me.btnContinuaEMZip.Name = "btnContinuaEMZip"
        Me.btnContinuaEMZip.Size = New System.Drawing.Size(73, 24)
        Me.btnContinuaEMZip.TabIndex = 8
        Me.btnContinuaEMZip.Text = "Continua"
        Me.btnContinuaEMZip.UseVisualStyleBackColor = False
        '
        'lblNomeFile_Zip
        '
        Me.lblNomeFile_Zip.AutoSize = True
        Me.lblNomeFile_Zip.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_Zip.Name = "lblNomeFile_Zip"
        Me.lblNomeFile_Zip.Size = New System.Drawing.Size(0, 20)
        Me.lblNomeFile_Zip.TabIndex = 1
        '
        'lbl_F_Zip
        '
        Me.lbl_F_Zip.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_F_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F_Zip.Location = New System.Drawing.Point(10, 6)
        Me.lbl_F_Zip.Name = "lbl_F_Zip"
        Me.lbl_F_Zip.Size = New System.Drawing.Size(556, 28)
        Me.lbl_F_Zip.TabIndex = 0
        Me.lbl_F_Zip.Text = "File EMens da elaborare:"
        '
        'pnlFineElab_Zip
        '
        Me.pnlFineElab_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFineElab_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFineElab_Zip.Controls.Add(Me.lblMsg_Zip)
        Me.pnlFineElab_Zip.Location = New System.Drawing.Point(10, 145)
        Me.pnlFineElab_Zip.Name = "pnlFineElab_Zip"
        Me.pnlFineElab_Zip.Size = New System.Drawing.Size(770, 40)
        Me.pnlFineElab_Zip.TabIndex = 31
        Me.pnlFineElab_Zip.Visible = False
        '
        'lblMsg_Zip
        '
        Me.lblMsg_Zip.BackColor = System.Drawing.Color.White
        Me.lblMsg_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg_Zip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg_Zip.Location = New System.Drawing.Point(20, 6)
        Me.lblMsg_Zip.Name = "lblMsg_Zip"
        Me.lblMsg_Zip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg_Zip.Size = New System.Drawing.Size(730, 26)
        Me.lblMsg_Zip.TabIndex = 27
        Me.lblMsg_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1_EM
        '
        Me.Panel1_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_EM.Controls.Add(Me.pnlFineElab_EM)
        Me.Panel1_EM.Controls.Add(Me.pnlXSD_EM)
        Me.Panel1_EM.Controls.Add(Me.pnlFile_EM)
        Me.Panel1_EM.Location = New System.Drawing.Point(1, 139)
        Me.Panel1_EM.Name = "Panel1_EM"
        Me.Panel1_EM.Size = New System.Drawing.Size(790, 150)
        Me.Panel1_EM.TabIndex = 38
        Me.Panel1_EM.Visible = False
        '
        'pnlFineElab_EM
        '
        Me.pnlFineElab_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFineElab_EM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFineElab_EM.Controls.Add(Me.lblMsg_EM)
        Me.pnlFineElab_EM.Location = New System.Drawing.Point(10, 100)
        Me.pnlFineElab_EM.Name = "pnlFineElab_EM"
        Me.pnlFineElab_EM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFineElab_EM.TabIndex = 31
        '
        'lblMsg_EM
        '
        Me.lblMsg_EM.BackColor = System.Drawing.Color.White
        Me.lblMsg_EM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg_EM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg_EM.Location = New System.Drawing.Point(20, 6)
        Me.lblMsg_EM.Name = "lblMsg_EM"
        Me.lblMsg_EM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg_EM.Size = New System.Drawing.Size(730, 26)
        Me.lblMsg_EM.TabIndex = 27
        Me.lblMsg_EM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlXSD_EM
        '
        Me.pnlXSD_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlXSD_EM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlXSD_EM.Controls.Add(Me.btnContinuaElab_EM)
        Me.pnlXSD_EM.Controls.Add(Me.btnEsito_EM)
        Me.pnlXSD_EM.Controls.Add(Me.lbl_D_EM)
        Me.pnlXSD_EM.Location = New System.Drawing.Point(10, 55)
        Me.pnlXSD_EM.Name = "pnlXSD_EM"
        Me.pnlXSD_EM.Size = New System.Drawing.Size(770, 40)
        Me.pnlXSD_EM.TabIndex = 30
        '
        'btnContinuaElab_EM
        '
        Me.btnContinuaElab_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaElab_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaElab_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaElab_EM.Location = New System.Drawing.Point(633, 8)
        Me.btnContinuaElab_EM.Name = "btnContinuaElab_EM"
        Me.btnContinuaElab_EM.Size = New System.Drawing.Size(117, 24)
        Me.btnContinuaElab_EM.TabIndex = 33
        Me.btnContinuaElab_EM.Text = "Crea UniEMens"
        Me.btnContinuaElab_EM.UseVisualStyleBackColor = False
        Me.btnContinuaElab_EM.Visible = False
        '
        'btnEsito_EM
        '
        Me.btnEsito_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsito_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsito_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsito_EM.Location = New System.Drawing.Point(704, 8)
        Me.btnEsito_EM.Name = "btnEsito_EM"
        Me.btnEsito_EM.Size = New System.Drawing.Size(46, 24)
        Me.btnEsito_EM.TabIndex = 5
        Me.btnEsito_EM.Text = "Esito"
        Me.btnEsito_EM.UseVisualStyleBackColor = False
        Me.btnEsito_EM.Visible = False
        '
        'lbl_D_EM
        '
        Me.lbl_D_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_EM.Location = New System.Drawing.Point(10, 5)
        Me.lbl_D_EM.Name = "lbl_D_EM"
        Me.lbl_D_EM.Size = New System.Drawing.Size(617, 28)
        Me.lbl_D_EM.TabIndex = 3
        Me.lbl_D_EM.Text = "Importazione e validazione"
        Me.lbl_D_EM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFile_EM
        '
        Me.pnlFile_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_EM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_EM.Controls.Add(Me.btnContinuaEM)
        Me.pnlFile_EM.Controls.Add(Me.lblNomeFile_EM)
        Me.pnlFile_EM.Controls.Add(Me.lbl_F_EM)
        Me.pnlFile_EM.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_EM.Name = "pnlFile_EM"
        Me.pnlFile_EM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_EM.TabIndex = 29
        '
        'btnContinuaEM
        '
        Me.btnContinuaEM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaEM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaEM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaEM.Location = New System.Drawing.Point(677, 8)
        Me.btnContinuaEM.Name = "btnContinuaEM"
        Me.btnContinuaEM.Size = New System.Drawing.Size(73, 24)
        Me.btnContinuaEM.TabIndex = 30
        Me.btnContinuaEM.Text = "Continua"
        Me.btnContinuaEM.UseVisualStyleBackColor = False
        Me.btnContinuaEM.Visible = False
        '
        'lblNomeFile_EM
        '
        Me.lblNomeFile_EM.AutoSize = True
        Me.lblNomeFile_EM.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_EM.Name = "lblNomeFile_EM"
        Me.lblNomeFile_EM.Size = New System.Drawing.Size(0, 20)
        Me.lblNomeFile_EM.TabIndex = 1
        '
        'lbl_F_EM
        '
        Me.lbl_F_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F_EM.Location = New System.Drawing.Point(10, 10)
        Me.lbl_F_EM.Name = "lbl_F_EM"
        Me.lbl_F_EM.Size = New System.Drawing.Size(606, 20)
        Me.lbl_F_EM.TabIndex = 0
        Me.lbl_F_EM.Text = "File EMens da elaborare:"
        '
        'Panel1_DM
        '
        Me.Panel1_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_DM.Controls.Add(Me.pnlFineElab_DM)
        Me.Panel1_DM.Controls.Add(Me.pnlFile_DM)
        Me.Panel1_DM.Controls.Add(Me.pnlFlatXML_DM)
        Me.Panel1_DM.Location = New System.Drawing.Point(1, 9)
        Me.Panel1_DM.Name = "Panel1_DM"
        Me.Panel1_DM.Size = New System.Drawing.Size(790, 150)
        Me.Panel1_DM.TabIndex = 36
        '
        'pnlFineElab_DM
        '
        Me.pnlFineElab_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFineElab_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFineElab_DM.Controls.Add(Me.lblMsg_DM)
        Me.pnlFineElab_DM.Location = New System.Drawing.Point(10, 100)
        Me.pnlFineElab_DM.Name = "pnlFineElab_DM"
        Me.pnlFineElab_DM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFineElab_DM.TabIndex = 31
        '
        'lblMsg_DM
        '
        Me.lblMsg_DM.BackColor = System.Drawing.Color.White
        Me.lblMsg_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg_DM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg_DM.Location = New System.Drawing.Point(20, 6)
        Me.lblMsg_DM.Name = "lblMsg_DM"
        Me.lblMsg_DM.Size = New System.Drawing.Size(730, 28)
        Me.lblMsg_DM.TabIndex = 27
        Me.lblMsg_DM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFile_DM
        '
        Me.pnlFile_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_DM.Controls.Add(Me.btnOK_EM)
        Me.pnlFile_DM.Controls.Add(Me.lblNomeFile_DM)
        Me.pnlFile_DM.Controls.Add(Me.lbl_F_DM)
        Me.pnlFile_DM.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_DM.Name = "pnlFile_DM"
        Me.pnlFile_DM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_DM.TabIndex = 29
        '
        'btnOK_EM
        '
        Me.btnOK_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK_EM.Location = New System.Drawing.Point(677, 8)
        Me.btnOK_EM.Name = "btnOK_EM"
        Me.btnOK_EM.Size = New System.Drawing.Size(73, 24)
        Me.btnOK_EM.TabIndex = 7
        Me.btnOK_EM.Text = "Continua"
        Me.btnOK_EM.UseVisualStyleBackColor = False
        '
        'lblNomeFile_DM
        '
        Me.lblNomeFile_DM.AutoSize = True
        Me.lblNomeFile_DM.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_DM.Name = "lblNomeFile_DM"
        Me.lblNomeFile_DM.Size = New System.Drawing.Size(0, 20)
        Me.lblNomeFile_DM.TabIndex = 1
        '
        'lbl_F_DM
        '
        Me.lbl_F_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F_DM.Location = New System.Drawing.Point(10, 5)
        Me.lbl_F_DM.Name = "lbl_F_DM"
        Me.lbl_F_DM.Size = New System.Drawing.Size(661, 28)
        Me.lbl_F_DM.TabIndex = 0
        Me.lbl_F_DM.Text = "File DM10 da elaborare:"
        Me.lbl_F_DM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFlatXML_DM
        '
        Me.pnlFlatXML_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFlatXML_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFlatXML_DM.Controls.Add(Me.btnNO_DM)
        Me.pnlFlatXML_DM.Controls.Add(Me.btnSI_DM)
        Me.pnlFlatXML_DM.Controls.Add(Me.lbl_T_DM)
        Me.pnlFlatXML_DM.Location = New System.Drawing.Point(10, 55)
        Me.pnlFlatXML_DM.Name = "pnlFlatXML_DM"
        Me.pnlFlatXML_DM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFlatXML_DM.TabIndex = 28
        Me.pnlFlatXML_DM.Visible = False
        '
        'btnNO_DM
        '
        Me.btnNO_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnNO_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNO_DM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnNO_DM.Location = New System.Drawing.Point(640, 8)
        Me.btnNO_DM.Name = "btnNO_DM"
        Me.btnNO_DM.Size = New System.Drawing.Size(114, 24)
        Me.btnNO_DM.TabIndex = 33
        Me.btnNO_DM.Text = "Crea uniEMens"
        Me.btnNO_DM.UseVisualStyleBackColor = False
        Me.btnNO_DM.Visible = False
        '
        'btnSI_DM
        '
        Me.btnSI_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSI_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI_DM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnSI_DM.Location = New System.Drawing.Point(491, 8)
        Me.btnSI_DM.Name = "btnSI_DM"
        Me.btnSI_DM.Size = New System.Drawing.Size(139, 24)
        Me.btnSI_DM.TabIndex = 32
        Me.btnSI_DM.Text = "Accoda  file EMens"
        Me.btnSI_DM.UseVisualStyleBackColor = False
        Me.btnSI_DM.Visible = False
        '
        'lbl_T_DM
        '
        Me.lbl_T_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_T_DM.Location = New System.Drawing.Point(10, 0)
        Me.lbl_T_DM.Name = "lbl_T_DM"
        Me.lbl_T_DM.Size = New System.Drawing.Size(755, 38)
        Me.lbl_T_DM.TabIndex = 3
        Me.lbl_T_DM.Text = "Importazione e trasformazione"
        Me.lbl_T_DM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GestDM10Flat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 482)
        Me.Controls.Add(Me.Panel1_Uni)
        Me.Controls.Add(Me.btnEsc_DM)
        Me.Controls.Add(Me.Panel1_Zip)
        Me.Controls.Add(Me.Panel1_EM)
        Me.Controls.Add(Me.Panel1_DM)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "GestDM10Flat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato          Trasformazione e/o unificazione "
        Me.Panel1_Uni.ResumeLayout(False)
        Me.pnlFineElab_Uni.ResumeLayout(False)
        Me.lpnlUnif_Uni.ResumeLayout(False)
        Me.pnlFile_Uni.ResumeLayout(False)
        Me.pnlFile_Uni.PerformLayout()
        Me.Panel1_Zip.ResumeLayout(False)
        Me.pnlDecript_Zip.ResumeLayout(False)
        Me.pnlXSD_Zip.ResumeLayout(False)
        Me.pnlFile_Zip.ResumeLayout(False)
        Me.pnlFile_Zip.PerformLayout()
        Me.pnlFineElab_Zip.ResumeLayout(False)
        Me.Panel1_EM.ResumeLayout(False)
        Me.pnlFineElab_EM.ResumeLayout(False)
        Me.pnlXSD_EM.ResumeLayout(False)
        Me.pnlFile_EM.ResumeLayout(False)
        Me.pnlFile_EM.PerformLayout()
        Me.Panel1_DM.ResumeLayout(False)
        Me.pnlFineElab_DM.ResumeLayout(False)
        Me.pnlFile_DM.ResumeLayout(False)
        Me.pnlFile_DM.PerformLayout()
        Me.pnlFlatXML_DM.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1_Uni As System.Windows.Forms.Panel
    Friend WithEvents pnlFineElab_Uni As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_Uni As System.Windows.Forms.Label
    Friend WithEvents lpnlUnif_Uni As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaElab_Uni As System.Windows.Forms.Button
    Friend WithEvents lbl_D_Uni As System.Windows.Forms.Label
    Friend WithEvents pnlFile_Uni As System.Windows.Forms.Panel
    Friend WithEvents lbl_F1_Uni As System.Windows.Forms.Label
    Friend WithEvents lblNomeFile_Uni As System.Windows.Forms.Label
    Friend WithEvents lbl_F_Uni As System.Windows.Forms.Label
    Friend WithEvents btnEsc_DM As System.Windows.Forms.Button
    Friend WithEvents Panel1_Zip As System.Windows.Forms.Panel
    Friend WithEvents pnlDecript_Zip As System.Windows.Forms.Panel
    Friend WithEvents lbl_T_Zip As System.Windows.Forms.Label
    Friend WithEvents pnlXSD_Zip As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaElab_Zip As System.Windows.Forms.Button
    Friend WithEvents btnEsito_Zip As System.Windows.Forms.Button
    Friend WithEvents lbl_D_Zip As System.Windows.Forms.Label
    Friend WithEvents pnlFile_Zip As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaEMZip As System.Windows.Forms.Button
    Friend WithEvents lblNomeFile_Zip As System.Windows.Forms.Label
    Friend WithEvents lbl_F_Zip As System.Windows.Forms.Label
    Friend WithEvents pnlFineElab_Zip As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_Zip As System.Windows.Forms.Label
    Friend WithEvents Panel1_EM As System.Windows.Forms.Panel
    Friend WithEvents pnlFineElab_EM As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_EM As System.Windows.Forms.Label
    Friend WithEvents pnlXSD_EM As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaElab_EM As System.Windows.Forms.Button
    Friend WithEvents btnEsito_EM As System.Windows.Forms.Button
    Friend WithEvents lbl_D_EM As System.Windows.Forms.Label
    Friend WithEvents pnlFile_EM As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaEM As System.Windows.Forms.Button
    Friend WithEvents lblNomeFile_EM As System.Windows.Forms.Label
    Friend WithEvents lbl_F_EM As System.Windows.Forms.Label
    Friend WithEvents Panel1_DM As System.Windows.Forms.Panel
    Friend WithEvents pnlFineElab_DM As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_DM As System.Windows.Forms.Label
    Friend WithEvents pnlFile_DM As System.Windows.Forms.Panel
    Friend WithEvents btnOK_EM As System.Windows.Forms.Button
    Friend WithEvents lblNomeFile_DM As System.Windows.Forms.Label
    Friend WithEvents lbl_F_DM As System.Windows.Forms.Label
    Friend WithEvents pnlFlatXML_DM As System.Windows.Forms.Panel
    Friend WithEvents btnNO_DM As System.Windows.Forms.Button
    Friend WithEvents btnSI_DM As System.Windows.Forms.Button
    Friend WithEvents lbl_T_DM As System.Windows.Forms.Label
End Class
