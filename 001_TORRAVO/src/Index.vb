Option Strict Off
Option Explicit On
Imports INPSTOOLS.Utility
Imports System.Configuration

''' <summary>
''' Start menu that hides its four buttons while a chosen task runs and restores them when the task
''' returns. Processing and file checking both prepare the working environment through GestAmbiente
''' first. m_bComponentiInizializzati remembers a successful preparation so it is done once per
''' session, and the utility path hands the flag in and reads it back. The resize handler centres
''' the panels and keeps the window no smaller than they need.
''' </summary>
Public Class Index


    ''' <summary>
    ''' Stays False until a preparation reports success, so a failed preparation is tried again on
    ''' the next button click.
    ''' </summary>
    Private m_bComponentiInizializzati As Boolean = False
    ''' <summary>
    ''' Read once when the form is built; a missing key leaves the label showing only "Versione: ".
    ''' </summary>
    Private m_vers As String = ConfigurationManager.AppSettings.Get("versione")

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    Private Sub Index_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVers.Text = "Versione: " & m_vers

    End Sub


    Private Sub Index_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        PictureBox2.Left = CInt((Me.Width - PictureBox2.Width) / 2)

        ' Enforces a minimum size: with the designer sizes that is 705 + 20 = 725 wide and 217 +
        ' 240 + 86 + 40 = 583 high. Setting Width or Height here raises Resize again, but the
        ' second pass finds the size large enough and changes nothing.
        If Me.Width < (pnlScelta.Width + 20) Then
            Me.Width = pnlScelta.Width + 20
        End If

        If Me.Height < (pnlScelta.Height + PictureBox2.Height + pnlVers.Height + 40) Then
            Me.Height = pnlScelta.Height + PictureBox2.Height + pnlVers.Height + 40
        End If

        ' Centres the choice panel, for example (725 - 705) / 2 = 10, and lines the version panel
        ' up with it.
        pnlScelta.Left = CInt((Me.Width - pnlScelta.Width) / 2)
        pnlVers.Left = pnlScelta.Left

    End Sub

    ''' <summary>
    ''' End stops the whole process right after the menu is disposed, with no further form events.
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Me.Dispose()
        End
    End Sub

    Private Sub btn_util_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_util.Click
        '**********************************************************************************
        '                       Se si  scelta la UTILITA'
        '**********************************************************************************
        Dim appUtil As Utility

        ' Hiding the buttons keeps a second task from being started from the menu while this one
        ' runs.
        btn_Elab.Visible = False
        btn_util.Visible = False
        btn_DM.Visible = False
        btnEsc.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        appUtil = New Utility
        ' Passes the current preparation flag in and keeps whatever value the utility reports
        ' afterwards, so a preparation done there is not repeated by the other buttons.
        appUtil.Display(m_bComponentiInizializzati)
        If Not appUtil Is Nothing Then
            m_bComponentiInizializzati = appUtil.ComponentiInizializzati
            appUtil.Dispose()
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        btn_Elab.Visible = True
        btn_util.Visible = True
        btnEsc.Visible = True
        btn_DM.Visible = True
        Me.Visible = True

    End Sub

    Private Sub btn_Elab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Elab.Click
        '**********************************************************************************
        '                       Se si  scelta l'ELABORAZIONE
        '**********************************************************************************

        Dim appSceltaIniziale As SceltaIniziale
        Dim appComponenti As GestAmbiente

        btn_Elab.Visible = False
        btn_util.Visible = False
        btn_DM.Visible = False
        btnEsc.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'inizializzzo ambiente
        If Not m_bComponentiInizializzati Then
            ' The environment is prepared only while the flag is False. The flag is taken from
            ' ComponentiInizializzati after Init, and the helper is disposed whether or not it
            ' succeeded.
            appComponenti = New GestAmbiente
            appComponenti.Init()
            m_bComponentiInizializzati = appComponenti.ComponentiInizializzati()
            appComponenti.Dispose()
        End If

        'Se tutte le componenti sono inizializzate
        If m_bComponentiInizializzati Then

            appSceltaIniziale = New SceltaIniziale
            ' The choice form is shown only when its Display returns True; otherwise it is
            ' disposed without being seen.
            If appSceltaIniziale.Display() Then
                appSceltaIniziale.ShowDialog()
            End If

            If Not appSceltaIniziale Is Nothing Then appSceltaIniziale.Dispose()
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        btn_Elab.Visible = True
        btn_util.Visible = True
        btn_DM.Visible = True
        btnEsc.Visible = True
        ' Brings the menu back to the front and repaints it once the modal task has returned.
        Me.Visible = True
        Me.Activate()
        Me.Refresh()
    End Sub

    Private Sub btn_DM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DM.Click
        '**********************************************************************************
        '                     Se si  scelta il CONTROLLO DM
        '**********************************************************************************

        Dim appSceltaControllo As Util_SceltaFile
        Dim appComponenti As GestAmbiente

        btn_Elab.Visible = False
        btn_util.Visible = False
        btn_DM.Visible = False
        btnEsc.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        'inizializzzo ambiente
        If Not m_bComponentiInizializzati Then
            ' Same preparation as processing, sharing the same flag, so whichever button is used
            ' first does the work for both.
            appComponenti = New GestAmbiente
            appComponenti.Init()
            m_bComponentiInizializzati = appComponenti.ComponentiInizializzati()
            appComponenti.Dispose()
        End If

        'Se tutte le componenti sono inizializzate
        If m_bComponentiInizializzati Then

            appSceltaControllo = New Util_SceltaFile
            ' Unlike processing, the file-choice form is shown directly, with no Display check
            ' first.
            appSceltaControllo.ShowDialog()

            If Not appSceltaControllo Is Nothing Then appSceltaControllo.Dispose()
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        btn_Elab.Visible = True
        btn_util.Visible = True
        btnEsc.Visible = True
        btn_DM.Visible = True
        Me.Visible = True
        Me.Activate()
        Me.Refresh()

    End Sub

End Class
