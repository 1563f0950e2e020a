<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestConn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestConn))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblServer = New System.Windows.Forms.Label
        Me.lblUtente = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPorta = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDominio = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassWord = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUtente = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnRipristina = New System.Windows.Forms.Button
        Me.btnEsci = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtMsg = New System.Windows.Forms.TextBox
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblServer)
        Me.Panel2.Controls.Add(Me.lblUtente)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtPorta)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtServer)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtDominio)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtPassWord)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtUtente)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(10, 74)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Panel2.Size = New System.Drawing.Size(732, 219)
        Me.Panel2.TabIndex = 64
        '
        'lblServer
        '
        Me.lblServer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblServer.Location = New System.Drawing.Point(8, 152)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServer.Size = New System.Drawing.Size(712, 30)
        Me.lblServer.TabIndex = 11
        Me.lblServer.Text = "(*) I dati sono rilevabili accedendo ad Internet/Strumenti/Opzioni Internet  -- Co" & _
            "nnessione  --  Impostazioni Lan"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUtente
        '
        Me.lblUtente.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblUtente.Location = New System.Drawing.Point(8, 182)
        Me.lblUtente.Name = "lblUtente"
        Me.lblUtente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtente.Size = New System.Drawing.Size(712, 27)
        Me.lblUtente.TabIndex = 10
        Me.lblUtente.Text = "(**) Se necessario immettere Utente , Password  e Dominio attraveso i quali si ac" & _
            "cede alla rete locale "
        Me.lblUtente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(10, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(708, 2)
        Me.Label6.TabIndex = 9
        '
        'txtPorta
        '
        Me.txtPorta.BackColor = System.Drawing.SystemColors.Window
        Me.txtPorta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPorta.Location = New System.Drawing.Point(568, 24)
        Me.txtPorta.MaxLength = 50
        Me.txtPorta.Name = "txtPorta"
        Me.txtPorta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPorta.Size = New System.Drawing.Size(72, 22)
        Me.txtPorta.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(472, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(88, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Porta(*):"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtServer
        '
        Me.txtServer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtServer.Location = New System.Drawing.Point(136, 24)
        Me.txtServer.MaxLength = 50
        Me.txtServer.Name = "txtServer"
        Me.txtServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServer.Size = New System.Drawing.Size(296, 22)
        Me.txtServer.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(112, 24)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Server proxy(*):"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDominio
        '
        Me.txtDominio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDominio.Location = New System.Drawing.Point(136, 112)
        Me.txtDominio.MaxLength = 50
        Me.txtDominio.Name = "txtDominio"
        Me.txtDominio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDominio.Size = New System.Drawing.Size(296, 22)
        Me.txtDominio.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Dominio(**):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPassWord
        '
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPassWord.Location = New System.Drawing.Point(568, 64)
        Me.txtPassWord.MaxLength = 50
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassWord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassWord.Size = New System.Drawing.Size(136, 22)
        Me.txtPassWord.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(464, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Password(**):"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUtente
        '
        Me.txtUtente.Location = New System.Drawing.Point(136, 64)
        Me.txtUtente.MaxLength = 50
        Me.txtUtente.Name = "txtUtente"
        Me.txtUtente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUtente.Size = New System.Drawing.Size(296, 22)
        Me.txtUtente.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Utente(**):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRipristina
        '
        Me.btnRipristina.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnRipristina.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRipristina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnRipristina.Location = New System.Drawing.Point(509, 299)
        Me.btnRipristina.Name = "btnRipristina"
        Me.btnRipristina.Size = New System.Drawing.Size(152, 24)
        Me.btnRipristina.TabIndex = 63
        Me.btnRipristina.Text = "Connessione diretta "
        Me.btnRipristina.UseVisualStyleBackColor = False
        '
        'btnEsci
        '
        Me.btnEsci.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEsci.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnEsci.Location = New System.Drawing.Point(439, 299)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(64, 24)
        Me.btnEsci.TabIndex = 62
        Me.btnEsci.Text = "Ritorno"
        Me.btnEsci.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.btnOK.Location = New System.Drawing.Point(678, 299)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 61
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsg.ForeColor = System.Drawing.Color.Maroon
        Me.txtMsg.Location = New System.Drawing.Point(40, 14)
        Me.txtMsg.MaxLength = 0
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ReadOnly = True
        Me.txtMsg.Size = New System.Drawing.Size(664, 57)
        Me.txtMsg.TabIndex = 60
        Me.txtMsg.TabStop = False
        Me.txtMsg.Text = resources.GetString("txtMsg.Text")
        '
        'GestConn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(752, 336)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnRipristina)
        Me.Controls.Add(Me.btnEsci)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtMsg)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "GestConn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LANDERIO - UniEMens  aggregato      Acquisizione/variazione parametri di connessione"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblUtente As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPorta As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDominio As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUtente As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRipristina As System.Windows.Forms.Button
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
End Class
