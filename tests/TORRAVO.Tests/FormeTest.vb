Imports System.ComponentModel
Imports System.Windows.Forms
Imports Xunit

' Le maschere di Mono disegnano con libgdiplus, che non regge due thread insieme: con le classi di
' test in parallelo il processo cade (SIGSEGV in libpangocairo). Tutti i test vanno uno alla volta.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormeTest

    ''' <summary>
    ''' Ogni maschera che ha un file Designer si costruisce, si mostra e si chiude: il suo .resx
    ''' e' incorporato col nome cercato da ComponentResourceManager e le icone e immagini si leggono.
    ''' </summary>
    <Fact>
    Public Sub OgniMaschera_SiApre()
        Dim tipi() As Type = {GetType(TORRAVO.Index), GetType(TORRAVO.DatiRiassuntivi), GetType(TORRAVO.GestConn),
            GetType(TORRAVO.GestDM10Flat), GetType(TORRAVO.GestEMens), GetType(TORRAVO.GestEMens_Zip),
            GetType(TORRAVO.GestGravita), GetType(TORRAVO.GestUniEMens), GetType(TORRAVO.HelpErrori),
            GetType(TORRAVO.SceltaFile), GetType(TORRAVO.SceltaIniziale), GetType(TORRAVO.SceltaTipoElab),
            GetType(TORRAVO.Util_GestDM10), GetType(TORRAVO.Util_ListaQB), GetType(TORRAVO.Util_ListaQD),
            GetType(TORRAVO.Util_ModifDM10), GetType(TORRAVO.Util_RigaQB), GetType(TORRAVO.Util_RigaQD),
            GetType(TORRAVO.Util_RigaQF), GetType(TORRAVO.Util_SceltaFile), GetType(TORRAVO.Utility)}
        Dim errori As New List(Of String)
        Dim corrente As String = ""
        ' Mono passa a ThreadException le eccezioni dei gestori (Load): contano anch'esse.
        Dim gestore As Threading.ThreadExceptionEventHandler = Sub(s, e) errori.Add(corrente & ": " & e.Exception.ToString())
        AddHandler Application.ThreadException, gestore

        For Each t As Type In tipi
            corrente = t.Name
            Try
                If Not TypeOf New ComponentResourceManager(t).GetObject("$this.Icon") Is Drawing.Icon Then
                    errori.Add(t.Name & ": $this.Icon non e' un'icona")
                End If
                Using f As Form = CType(Activator.CreateInstance(t), Form)
                    f.Show()
                    Application.DoEvents()
                    f.Close()
                End Using
            Catch ex As Exception
                errori.Add(t.Name & ": " & ex.ToString())
            End Try
        Next
        RemoveHandler Application.ThreadException, gestore

        Using f As New TORRAVO.GestUniEMens
            Assert.IsType(Of Drawing.Bitmap)(f.picPrima.Image)
        End Using
        Using f As New TORRAVO.Index
            Assert.IsType(Of Drawing.Bitmap)(f.BackgroundImage)
        End Using
        Assert.True(errori.Count = 0, String.Join(vbLf, errori))
    End Sub

End Class
