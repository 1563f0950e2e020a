Imports Validatore.New2005
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestEMens_Zip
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestEMens_Zip))
        Me.Panel1_Zip = New System.Windows.Forms.Panel
        Me.pnlDecript_Zip = New System.Windows.Forms.Panel
        Me.lbl_T_Zip = New System.Windows.Forms.Label
        Me.pnlXSD_Zip = New System.Windows.Forms.Panel
        Me.btnNO_Zip = New System.Windows.Forms.Button
        Me.btnSI_Zip = New System.Windows.Forms.Button
        Me.btnEsito_Zip = New System.Windows.Forms.Button
        Me.lbl_D_Zip = New System.Windows.Forms.Label
        Me.pnlFile_Zip = New System.Windows.Forms.Panel
        Me.btnOK_Zip = New System.Windows.Forms.Button
        Me.lblNomeFile_Zip = New System.Windows.Forms.Label
        Me.lbl_F_Zip = New System.Windows.Forms.Label
        Me.pnlFineElab_Zip = New System.Windows.Forms.Panel
        Me.lblMsg_Zip = New System.Windows.Forms.Label
        Me.btnEsc_Zip = New System.Windows.Forms.Button
        Me.Panel1_DM = New System.Windows.Forms.Panel
        Me.pnlFineElab_DM = New System.Windows.Forms.Panel
        Me.lblMsg_DM = New System.Windows.Forms.Label
        Me.pnlFile_DM = New System.Windows.Forms.Panel
        Me.btnContinuaDM = New System.Windows.Forms.Button
        Me.lblNomeFile_DM = New System.Windows.Forms.Label
        Me.lbl_F_DM = New System.Windows.Forms.Label
        Me.pnlFlatXML_DM = New System.Windows.Forms.Panel
        Me.btnContinuaElab_DM = New System.Windows.Forms.Button
        Me.lbl_T_DM = New System.Windows.Forms.Label
        Me.Panel1_Uni = New System.Windows.Forms.Panel
        Me.pnlFineElab_Uni = New System.Windows.Forms.Panel
        Me.lblMsg_Uni = New System.Windows.Forms.Label
        Me.lpnlUnif_Uni = New System.Windows.Forms.Panel
        Me.btnContinuaElab_Uni = New System.Windows.Forms.Button
        Me.lbl_D_Uni = New System.Windows.Forms.Label
        Me.pnlFile_Uni = New System.Windows.Forms.Panel
        Me.lbl_F1_Uni = New System.Windows.Forms.Label
        Me.lblNomeFile_Uni = New System.Windows.Forms.Label
        Me.lbl_F_Uni = New System.Windows.Forms.Label
        Me.Panel1_Zip.SuspendLayout()
        Me.pnlDecript_Zip.SuspendLayout()
        Me.pnlXSD_Zip.SuspendLayout()
        Me.pnlFile_Zip.SuspendLayout()
        Me.pnlFineElab_Zip.SuspendLayout()
        Me.Panel1_DM.SuspendLayout()
        Me.pnlFineElab_DM.SuspendLayout()
        Me.pnlFile_DM.SuspendLayout()
        Me.pnlFlatXML_DM.SuspendLayout()
        Me.Panel1_Uni.SuspendLayout()
        Me.pnlFineElab_Uni.SuspendLayout()
        Me.lpnlUnif_Uni.SuspendLayout()
        Me.pnlFile_Uni.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1_Zip
        '
        Me.Panel1_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_Zip.Controls.Add(Me.pnlDecript_Zip)
        Me.Panel1_Zip.Controls.Add(Me.pnlXSD_Zip)
        Me.Panel1_Zip.Controls.Add(Me.pnlFile_Zip)
        Me.Panel1_Zip.Controls.Add(Me.pnlFineElab_Zip)
        Me.Panel1_Zip.Location = New System.Drawing.Point(0, 0)
        Me.Panel1_Zip.Name = "Panel1_Zip"
        Me.Panel1_Zip.Size = New System.Drawing.Size(790, 190)
        Me.Panel1_Zip.TabIndex = 5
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
        Me.lbl_T_Zip.Size = New System.Drawing.Size(645, 28)
        Me.lbl_T_Zip.TabIndex = 3
        Me.lbl_T_Zip.Text = "Normalizzazione file "
        Me.lbl_T_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlXSD_Zip
        '
        Me.pnlXSD_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlXSD_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlXSD_Zip.Controls.Add(Me.btnNO_Zip)
        Me.pnlXSD_Zip.Controls.Add(Me.btnSI_Zip)
        Me.pnlXSD_Zip.Controls.Add(Me.btnEsito_Zip)
        Me.pnlXSD_Zip.Controls.Add(Me.lbl_D_Zip)
        Me.pnlXSD_Zip.Location = New System.Drawing.Point(10, 100)
        Me.pnlXSD_Zip.Name = "pnlXSD_Zip"
        Me.pnlXSD_Zip.Size = New System.Drawing.Size(770, 40)
        Me.pnlXSD_Zip.TabIndex = 30
        '
        'btnNO_Zip
        '
        Me.btnNO_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnNO_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNO_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnNO_Zip.Location = New System.Drawing.Point(641, 8)
        Me.btnNO_Zip.Name = "btnNO_Zip"
        Me.btnNO_Zip.Size = New System.Drawing.Size(113, 24)
        Me.btnNO_Zip.TabIndex = 30
        Me.btnNO_Zip.Text = "Crea UniEMens"
        Me.btnNO_Zip.UseVisualStyleBackColor = False
        Me.btnNO_Zip.Visible = False
        '
        'btnSI_Zip
        '
        Me.btnSI_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSI_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnSI_Zip.Location = New System.Drawing.Point(500, 8)
        Me.btnSI_Zip.Name = "btnSI_Zip"
        Me.btnSI_Zip.Size = New System.Drawing.Size(135, 24)
        Me.btnSI_Zip.TabIndex = 31
        Me.btnSI_Zip.Text = "Accoda file DM10"
        Me.btnSI_Zip.UseVisualStyleBackColor = False
        Me.btnSI_Zip.Visible = False
        '
        'btnEsito_Zip
        '
        Me.btnEsito_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsito_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsito_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsito_Zip.Location = New System.Drawing.Point(708, 8)
        Me.btnEsito_Zip.Name = "btnEsito_Zip"
        Me.btnEsito_Zip.Size = New System.Drawing.Size(46, 24)
        Me.btnEsito_Zip.TabIndex = 5
        Me.btnEsito_Zip.Text = "Esito"
        Me.btnEsito_Zip.UseVisualStyleBackColor = False
        Me.btnEsito_Zip.Visible = False
        '
        'lbl_D_Zip
        '
        Me.lbl_D_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_Zip.Location = New System.Drawing.Point(10, 10)
        Me.lbl_D_Zip.Name = "lbl_D_Zip"
        Me.lbl_D_Zip.Size = New System.Drawing.Size(473, 20)
        Me.lbl_D_Zip.TabIndex = 3
        Me.lbl_D_Zip.Text = "Importazione e validazione "
        '
        'pnlFile_Zip
        '
        Me.pnlFile_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_Zip.Controls.Add(Me.btnOK_Zip)
        Me.pnlFile_Zip.Controls.Add(Me.lblNomeFile_Zip)
        Me.pnlFile_Zip.Controls.Add(Me.lbl_F_Zip)
        Me.pnlFile_Zip.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_Zip.Name = "pnlFile_Zip"
        Me.pnlFile_Zip.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_Zip.TabIndex = 29
        '
        'btnOK_Zip
        '
        Me.btnOK_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK_Zip.Location = New System.Drawing.Point(674, 8)
        Me.btnOK_Zip.Name = "btnOK_Zip"
        Me.btnOK_Zip.Size = New System.Drawing.Size(80, 24)
        Me.btnOK_Zip.TabIndex = 6
        Me.btnOK_Zip.Text = "Continua"
        Me.btnOK_Zip.UseVisualStyleBackColor = False
        '
        'lblNomeFile_Zip
        '
        Me.lblNomeFile_Zip.AutoSize = True
        Me.lblNomeFile_Zip.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_Zip.Name = "lblNomeFile_Zip"
        Me.lblNomeFile_Zip.Size = New System.Drawing.Size(0, 13)
        Me.lblNomeFile_Zip.TabIndex = 1
        '
        'lbl_F_Zip
        '
        Me.lbl_F_Zip.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_F_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F_Zip.Location = New System.Drawing.Point(10, 5)
        Me.lbl_F_Zip.Name = "lbl_F_Zip"
        Me.lbl_F_Zip.Size = New System.Drawing.Size(645, 28)
        Me.lbl_F_Zip.TabIndex = 0
        Me.lbl_F_Zip.Text = "File EMens da elaborare:"
        Me.lbl_F_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'btnEsc_Zip
        '
        Me.btnEsc_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsc_Zip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsc_Zip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsc_Zip.Location = New System.Drawing.Point(689, 441)
        Me.btnEsc_Zip.Name = "btnEsc_Zip"
        Me.btnEsc_Zip.Size = New System.Drawing.Size(72, 24)
        Me.btnEsc_Zip.TabIndex = 32
        Me.btnEsc_Zip.Text = "Uscita"
        Me.btnEsc_Zip.UseVisualStyleBackColor = False
        '
        'Panel1_DM
        '
        Me.Panel1_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_DM.Controls.Add(Me.pnlFineElab_DM)
        Me.Panel1_DM.Controls.Add(Me.pnlFile_DM)
        Me.Panel1_DM.Controls.Add(Me.pnlFlatXML_DM)
        Me.Panel1_DM.Location = New System.Drawing.Point(0, 155)
        Me.Panel1_DM.Name = "Panel1_DM"
        Me.Panel1_DM.Size = New System.Drawing.Size(790, 153)
        Me.Panel1_DM.TabIndex = 34
        Me.Panel1_DM.Visible = False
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
        Me.lblMsg_DM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg_DM.Size = New System.Drawing.Size(730, 26)
        Me.lblMsg_DM.TabIndex = 27
        Me.lblMsg_DM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFile_DM
        '
        Me.pnlFile_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_DM.Controls.Add(Me.btnContinuaDM)
        Me.pnlFile_DM.Controls.Add(Me.lblNomeFile_DM)
        Me.pnlFile_DM.Controls.Add(Me.lbl_F_DM)
        Me.pnlFile_DM.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_DM.Name = "pnlFile_DM"
        Me.pnlFile_DM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_DM.TabIndex = 29
        '
        'btnContinuaDM
        '
        Me.btnContinuaDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaDM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaDM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaDM.Location = New System.Drawing.Point(670, 6)
        Me.btnContinuaDM.Name = "btnContinuaDM"
        Me.btnContinuaDM.Size = New System.Drawing.Size(80, 24)
        Me.btnContinuaDM.TabIndex = 35
        Me.btnContinuaDM.Text = "Continua"
        Me.btnContinuaDM.UseVisualStyleBackColor = False
        '
        'lblNomeFile_DM
        '
        Me.lblNomeFile_DM.AutoSize = True
        Me.lblNomeFile_DM.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_DM.Name = "lblNomeFile_DM"
        Me.lblNomeFile_DM.Size = New System.Drawing.Size(0, 13)
        Me.lblNomeFile_DM.TabIndex = 1
        '
        'lbl_F_DM
        '
        Me.lbl_F_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F_DM.Location = New System.Drawing.Point(10, 5)
        Me.lbl_F_DM.Name = "lbl_F_DM"
        Me.lbl_F_DM.Size = New System.Drawing.Size(580, 28)
        Me.lbl_F_DM.TabIndex = 0
        Me.lbl_F_DM.Text = "File DM10 da elaborare:"
        Me.lbl_F_DM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFlatXML_DM
        '
        Me.pnlFlatXML_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFlatXML_DM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFlatXML_DM.Controls.Add(Me.btnContinuaElab_DM)
        Me.pnlFlatXML_DM.Controls.Add(Me.lbl_T_DM)
        Me.pnlFlatXML_DM.Location = New System.Drawing.Point(10, 55)
        Me.pnlFlatXML_DM.Name = "pnlFlatXML_DM"
        Me.pnlFlatXML_DM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFlatXML_DM.TabIndex = 28
        Me.pnlFlatXML_DM.Visible = False
        '
        'btnContinuaElab_DM
        '
        Me.btnContinuaElab_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinuaElab_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinuaElab_DM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinuaElab_DM.Location = New System.Drawing.Point(672, 8)
        Me.btnContinuaElab_DM.Name = "btnContinuaElab_DM"
        Me.btnContinuaElab_DM.Size = New System.Drawing.Size(80, 24)
        Me.btnContinuaElab_DM.TabIndex = 34
        Me.btnContinuaElab_DM.Text = "Continua"
        Me.btnContinuaElab_DM.UseVisualStyleBackColor = False
        Me.btnContinuaElab_DM.Visible = False
        '
        'lbl_T_DM
        '
        Me.lbl_T_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_T_DM.Location = New System.Drawing.Point(10, 5)
        Me.lbl_T_DM.Name = "lbl_T_DM"
        Me.lbl_T_DM.Size = New System.Drawing.Size(645, 28)
        Me.lbl_T_DM.TabIndex = 3
        Me.lbl_T_DM.Text = "Importazione e trasformazione"
        Me.lbl_T_DM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1_Uni
        '
        Me.Panel1_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_Uni.Controls.Add(Me.pnlFile_Uni)
        Me.Panel1_Uni.Controls.Add(Me.pnlFineElab_Uni)
        Me.Panel1_Uni.Controls.Add(Me.lpnlUnif_Uni)
        Me.Panel1_Uni.Location = New System.Drawing.Point(0, 265)
        Me.Panel1_Uni.Name = "Panel1_Uni"
        Me.Panel1_Uni.Size = New System.Drawing.Size(790, 170)
        Me.Panel1_Uni.TabIndex = 37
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
        Me.btnContinuaElab_Uni.Location = New System.Drawing.Point(670, 8)
        Me.btnContinuaElab_Uni.Name = "btnContinuaElab_Uni"
        Me.btnContinuaElab_Uni.Size = New System.Drawing.Size(80, 24)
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
        Me.lbl_D_Uni.Size = New System.Drawing.Size(645, 20)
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
        Me.pnlFile_Uni.Location = New System.Drawing.Point(10, 4)
        Me.pnlFile_Uni.Name = "pnlFile_Uni"
        Me.pnlFile_Uni.Size = New System.Drawing.Size(770, 65)
        Me.pnlFile_Uni.TabIndex = 29
        '
        'lbl_F1_Uni
        '
        Me.lbl_F1_Uni.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_F1_Uni.Location = New System.Drawing.Point(10, 32)
        Me.lbl_F1_Uni.Name = "lbl_F1_Uni"
        Me.lbl_F1_Uni.Size = New System.Drawing.Size(740, 28)
        Me.lbl_F1_Uni.TabIndex = 7
        Me.lbl_F1_Uni.Text = "File EMens elaborato:"
        Me.lbl_F1_Uni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNomeFile_Uni
        '
        Me.lblNomeFile_Uni.AutoSize = True
        Me.lblNomeFile_Uni.Location = New System.Drawing.Point(176, 16)
        Me.lblNomeFile_Uni.Name = "lblNomeFile_Uni"
        Me.lblNomeFile_Uni.Size = New System.Drawing.Size(0, 13)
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
        'GestEMens_Zip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 481)
        Me.Controls.Add(Me.Panel1_Uni)
        Me.Controls.Add(Me.btnEsc_Zip)
        Me.Controls.Add(Me.Panel1_DM)
        Me.Controls.Add(Me.Panel1_Zip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GestEMens_Zip"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens  aggregato      Da  EMens prodotto dal software di controllo INPS a U" & _
            "niEMens "
        Me.Panel1_Zip.ResumeLayout(False)
        Me.pnlDecript_Zip.ResumeLayout(False)
        Me.pnlXSD_Zip.ResumeLayout(False)
        Me.pnlFile_Zip.ResumeLayout(False)
        Me.pnlFile_Zip.PerformLayout()
        Me.pnlFineElab_Zip.ResumeLayout(False)
        Me.Panel1_DM.ResumeLayout(False)
        Me.pnlFineElab_DM.ResumeLayout(False)
        Me.pnlFile_DM.ResumeLayout(False)
        Me.pnlFile_DM.PerformLayout()
        Me.pnlFlatXML_DM.ResumeLayout(False)
        Me.Panel1_Uni.ResumeLayout(False)
        Me.pnlFineElab_Uni.ResumeLayout(False)
        Me.lpnlUnif_Uni.ResumeLayout(False)
        Me.pnlFile_Uni.ResumeLayout(False)
        Me.pnlFile_Uni.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1_Zip As System.Windows.Forms.Panel
    Friend WithEvents btnSI_Zip As System.Windows.Forms.Button
    Friend WithEvents btnNO_Zip As System.Windows.Forms.Button
    Friend WithEvents btnEsc_Zip As System.Windows.Forms.Button
    Friend WithEvents pnlFineElab_Zip As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_Zip As System.Windows.Forms.Label
    Friend WithEvents pnlXSD_Zip As System.Windows.Forms.Panel
    Friend WithEvents lbl_D_Zip As System.Windows.Forms.Label
    Friend WithEvents pnlFile_Zip As System.Windows.Forms.Panel
    Friend WithEvents btnOK_Zip As System.Windows.Forms.Button
    Friend WithEvents lblNomeFile_Zip As System.Windows.Forms.Label
    Friend WithEvents lbl_F_Zip As System.Windows.Forms.Label
    Friend WithEvents pnlDecript_Zip As System.Windows.Forms.Panel
    Friend WithEvents btnEsito_Zip As System.Windows.Forms.Button
    Friend WithEvents lbl_T_Zip As System.Windows.Forms.Label
    Friend WithEvents Panel1_DM As System.Windows.Forms.Panel
    Friend WithEvents pnlFineElab_DM As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_DM As System.Windows.Forms.Label
    Friend WithEvents pnlFile_DM As System.Windows.Forms.Panel
    Friend WithEvents lblNomeFile_DM As System.Windows.Forms.Label
    Friend WithEvents lbl_F_DM As System.Windows.Forms.Label
    Friend WithEvents pnlFlatXML_DM As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaElab_DM As System.Windows.Forms.Button
    Friend WithEvents lbl_T_DM As System.Windows.Forms.Label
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
    Friend WithEvents btnContinuaDM As System.Windows.Forms.Button
End Class
