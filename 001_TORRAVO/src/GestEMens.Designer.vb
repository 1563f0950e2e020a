<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestEMens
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestEMens))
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
        Me.btnEsc_EM = New System.Windows.Forms.Button
        Me.Panel1_DM = New System.Windows.Forms.Panel
        Me.pnlFineElab_DM = New System.Windows.Forms.Panel
        Me.lblMsg_DM = New System.Windows.Forms.Label
        Me.pnlFile_DM = New System.Windows.Forms.Panel
        Me.btnContinua_DM = New System.Windows.Forms.Button
        Me.lblNomeFile_DM = New System.Windows.Forms.Label
        Me.lbl_F_DM = New System.Windows.Forms.Label
        Me.pnlFlatXML_DM = New System.Windows.Forms.Panel
        Me.btnContinuaElab_DM = New System.Windows.Forms.Button
        Me.lbl_T_DM = New System.Windows.Forms.Label
        Me.Panel1_EM = New System.Windows.Forms.Panel
        Me.pnlFineElab_EM = New System.Windows.Forms.Panel
        Me.lblMsg_EM = New System.Windows.Forms.Label
        Me.pnlXSD_EM = New System.Windows.Forms.Panel
        Me.btnNO_EM = New System.Windows.Forms.Button
        Me.btnSI_EM = New System.Windows.Forms.Button
        Me.btnEsito_EM = New System.Windows.Forms.Button
        Me.lbl_D_EM = New System.Windows.Forms.Label
        Me.pnlFile_EM = New System.Windows.Forms.Panel
        Me.btnOK_EM = New System.Windows.Forms.Button
        Me.lblNomeFile_EM = New System.Windows.Forms.Label
        Me.lbl_F_EM = New System.Windows.Forms.Label
        Me.Panel1_Uni.SuspendLayout()
        Me.pnlFineElab_Uni.SuspendLayout()
        Me.lpnlUnif_Uni.SuspendLayout()
        Me.pnlFile_Uni.SuspendLayout()
        Me.Panel1_DM.SuspendLayout()
        Me.pnlFineElab_DM.SuspendLayout()
        Me.pnlFile_DM.SuspendLayout()
        Me.pnlFlatXML_DM.SuspendLayout()
        Me.Panel1_EM.SuspendLayout()
        Me.pnlFineElab_EM.SuspendLayout()
        Me.pnlXSD_EM.SuspendLayout()
        Me.pnlFile_EM.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1_Uni
        '
        Me.Panel1_Uni.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_Uni.Controls.Add(Me.pnlFineElab_Uni)
        Me.Panel1_Uni.Controls.Add(Me.lpnlUnif_Uni)
        Me.Panel1_Uni.Controls.Add(Me.pnlFile_Uni)
        Me.Panel1_Uni.Location = New System.Drawing.Point(1, 217)
        Me.Panel1_Uni.Name = "Panel1_Uni"
        Me.Panel1_Uni.Size = New System.Drawing.Size(790, 167)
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
        Me.btnContinuaElab_Uni.Location = New System.Drawing.Point(679, 8)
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
        Me.lbl_D_Uni.Size = New System.Drawing.Size(651, 20)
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
        Me.lbl_F1_Uni.Size = New System.Drawing.Size(755, 28)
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
        Me.lbl_F_Uni.Size = New System.Drawing.Size(744, 28)
        Me.lbl_F_Uni.TabIndex = 0
        Me.lbl_F_Uni.Text = "File DM10 elaborato:"
        Me.lbl_F_Uni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEsc_EM
        '
        Me.btnEsc_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsc_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsc_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsc_EM.Location = New System.Drawing.Point(694, 402)
        Me.btnEsc_EM.Name = "btnEsc_EM"
        Me.btnEsc_EM.Size = New System.Drawing.Size(72, 24)
        Me.btnEsc_EM.TabIndex = 38
        Me.btnEsc_EM.Text = "Uscita"
        Me.btnEsc_EM.UseVisualStyleBackColor = False
        '
        'Panel1_DM
        '
        Me.Panel1_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_DM.Controls.Add(Me.pnlFineElab_DM)
        Me.Panel1_DM.Controls.Add(Me.pnlFile_DM)
        Me.Panel1_DM.Controls.Add(Me.pnlFlatXML_DM)
        Me.Panel1_DM.Location = New System.Drawing.Point(1, 112)
        Me.Panel1_DM.Name = "Panel1_DM"
        Me.Panel1_DM.Size = New System.Drawing.Size(790, 179)
        Me.Panel1_DM.TabIndex = 39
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
        Me.pnlFile_DM.Controls.Add(Me.btnContinua_DM)
        Me.pnlFile_DM.Controls.Add(Me.lblNomeFile_DM)
        Me.pnlFile_DM.Controls.Add(Me.lbl_F_DM)
        Me.pnlFile_DM.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_DM.Name = "pnlFile_DM"
        Me.pnlFile_DM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_DM.TabIndex = 29
        '
        'btnContinua_DM
        '
        Me.btnContinua_DM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnContinua_DM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinua_DM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnContinua_DM.Location = New System.Drawing.Point(679, 6)
        Me.btnContinua_DM.Name = "btnContinua_DM"
        Me.btnContinua_DM.Size = New System.Drawing.Size(80, 24)
        Me.btnContinua_DM.TabIndex = 35
        Me.btnContinua_DM.Text = "Continua"
        Me.btnContinua_DM.UseVisualStyleBackColor = False
        Me.btnContinua_DM.Visible = False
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
        Me.lbl_F_DM.Location = New System.Drawing.Point(10, 6)
        Me.lbl_F_DM.Name = "lbl_F_DM"
        Me.lbl_F_DM.Size = New System.Drawing.Size(651, 26)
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
        Me.btnContinuaElab_DM.Location = New System.Drawing.Point(679, 8)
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
        Me.lbl_T_DM.Location = New System.Drawing.Point(10, 10)
        Me.lbl_T_DM.Name = "lbl_T_DM"
        Me.lbl_T_DM.Size = New System.Drawing.Size(663, 20)
        Me.lbl_T_DM.TabIndex = 3
        Me.lbl_T_DM.Text = "Importazione e trasformazione:"
        '
        'Panel1_EM
        '
        Me.Panel1_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Panel1_EM.Controls.Add(Me.pnlFineElab_EM)
        Me.Panel1_EM.Controls.Add(Me.pnlXSD_EM)
        Me.Panel1_EM.Controls.Add(Me.pnlFile_EM)
        Me.Panel1_EM.Location = New System.Drawing.Point(1, 7)
        Me.Panel1_EM.Name = "Panel1_EM"
        Me.Panel1_EM.Size = New System.Drawing.Size(790, 146)
        Me.Panel1_EM.TabIndex = 37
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
        Me.pnlXSD_EM.Controls.Add(Me.btnNO_EM)
        Me.pnlXSD_EM.Controls.Add(Me.btnSI_EM)
        Me.pnlXSD_EM.Controls.Add(Me.btnEsito_EM)
        Me.pnlXSD_EM.Controls.Add(Me.lbl_D_EM)
        Me.pnlXSD_EM.Location = New System.Drawing.Point(10, 55)
        Me.pnlXSD_EM.Name = "pnlXSD_EM"
        Me.pnlXSD_EM.Size = New System.Drawing.Size(770, 40)
        Me.pnlXSD_EM.TabIndex = 30
        '
        'btnNO_EM
        '
        Me.btnNO_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnNO_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNO_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnNO_EM.Location = New System.Drawing.Point(639, 8)
        Me.btnNO_EM.Name = "btnNO_EM"
        Me.btnNO_EM.Size = New System.Drawing.Size(120, 24)
        Me.btnNO_EM.TabIndex = 33
        Me.btnNO_EM.Text = "Crea UniEMens"
        Me.btnNO_EM.UseVisualStyleBackColor = False
        Me.btnNO_EM.Visible = False
        '
        'btnSI_EM
        '
        Me.btnSI_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSI_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSI_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnSI_EM.Location = New System.Drawing.Point(503, 8)
        Me.btnSI_EM.Name = "btnSI_EM"
        Me.btnSI_EM.Size = New System.Drawing.Size(130, 24)
        Me.btnSI_EM.TabIndex = 32
        Me.btnSI_EM.Text = "Accoda file DM10"
        Me.btnSI_EM.UseVisualStyleBackColor = False
        Me.btnSI_EM.Visible = False
        '
        'btnEsito_EM
        '
        Me.btnEsito_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsito_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsito_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsito_EM.Location = New System.Drawing.Point(713, 8)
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
        Me.lbl_D_EM.Location = New System.Drawing.Point(10, 6)
        Me.lbl_D_EM.Name = "lbl_D_EM"
        Me.lbl_D_EM.Size = New System.Drawing.Size(749, 26)
        Me.lbl_D_EM.TabIndex = 3
        Me.lbl_D_EM.Text = "Importazione e validazione:"
        Me.lbl_D_EM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFile_EM
        '
        Me.pnlFile_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.pnlFile_EM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile_EM.Controls.Add(Me.btnOK_EM)
        Me.pnlFile_EM.Controls.Add(Me.lblNomeFile_EM)
        Me.pnlFile_EM.Controls.Add(Me.lbl_F_EM)
        Me.pnlFile_EM.Location = New System.Drawing.Point(10, 10)
        Me.pnlFile_EM.Name = "pnlFile_EM"
        Me.pnlFile_EM.Size = New System.Drawing.Size(770, 40)
        Me.pnlFile_EM.TabIndex = 29
        '
        'btnOK_EM
        '
        Me.btnOK_EM.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK_EM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK_EM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK_EM.Location = New System.Drawing.Point(679, 8)
        Me.btnOK_EM.Name = "btnOK_EM"
        Me.btnOK_EM.Size = New System.Drawing.Size(80, 24)
        Me.btnOK_EM.TabIndex = 6
        Me.btnOK_EM.Text = "Continua"
        Me.btnOK_EM.UseVisualStyleBackColor = False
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
        Me.lbl_F_EM.Size = New System.Drawing.Size(759, 22)
        Me.lbl_F_EM.TabIndex = 0
        Me.lbl_F_EM.Text = "File EMens da elaborare:"
        '
        'GestEMens
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 433)
        Me.Controls.Add(Me.Panel1_Uni)
        Me.Controls.Add(Me.btnEsc_EM)
        Me.Controls.Add(Me.Panel1_DM)
        Me.Controls.Add(Me.Panel1_EM)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "GestEMens"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPS - UniEMens  aggregato    Trasformazione e  validazione di conformità "
        Me.Panel1_Uni.ResumeLayout(False)
        Me.pnlFineElab_Uni.ResumeLayout(False)
        Me.lpnlUnif_Uni.ResumeLayout(False)
        Me.pnlFile_Uni.ResumeLayout(False)
        Me.pnlFile_Uni.PerformLayout()
        Me.Panel1_DM.ResumeLayout(False)
        Me.pnlFineElab_DM.ResumeLayout(False)
        Me.pnlFile_DM.ResumeLayout(False)
        Me.pnlFile_DM.PerformLayout()
        Me.pnlFlatXML_DM.ResumeLayout(False)
        Me.Panel1_EM.ResumeLayout(False)
        Me.pnlFineElab_EM.ResumeLayout(False)
        Me.pnlXSD_EM.ResumeLayout(False)
        Me.pnlFile_EM.ResumeLayout(False)
        Me.pnlFile_EM.PerformLayout()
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
    Friend WithEvents btnEsc_EM As System.Windows.Forms.Button
    Friend WithEvents Panel1_DM As System.Windows.Forms.Panel
    Friend WithEvents pnlFineElab_DM As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_DM As System.Windows.Forms.Label
    Friend WithEvents pnlFile_DM As System.Windows.Forms.Panel
    Friend WithEvents btnContinua_DM As System.Windows.Forms.Button
    Friend WithEvents lblNomeFile_DM As System.Windows.Forms.Label
    Friend WithEvents lbl_F_DM As System.Windows.Forms.Label
    Friend WithEvents pnlFlatXML_DM As System.Windows.Forms.Panel
    Friend WithEvents btnContinuaElab_DM As System.Windows.Forms.Button
    Friend WithEvents lbl_T_DM As System.Windows.Forms.Label
    Friend WithEvents Panel1_EM As System.Windows.Forms.Panel
    Friend WithEvents pnlFineElab_EM As System.Windows.Forms.Panel
    Friend WithEvents lblMsg_EM As System.Windows.Forms.Label
    Friend WithEvents pnlXSD_EM As System.Windows.Forms.Panel
    Friend WithEvents btnNO_EM As System.Windows.Forms.Button
    Friend WithEvents btnSI_EM As System.Windows.Forms.Button
    Friend WithEvents btnEsito_EM As System.Windows.Forms.Button
    Friend WithEvents lbl_D_EM As System.Windows.Forms.Label
    Friend WithEvents pnlFile_EM As System.Windows.Forms.Panel
    Friend WithEvents btnOK_EM As System.Windows.Forms.Button
    Friend WithEvents lblNomeFile_EM As System.Windows.Forms.Label
    Friend WithEvents lbl_F_EM As System.Windows.Forms.Label

End Class
