Imports System.ComponentModel
Imports System.Windows.Forms
Imports Xunit

' Mono's forms draw with libgdiplus, which does not bear two threads at once: with test classes in
' parallel the process crashes (SIGSEGV in libpangocairo). All the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormeTest

    ''' <summary>
    ''' Every form with a Designer file is built, shown and closed: its .resx is embedded under the
    ''' name ComponentResourceManager looks for, and the icons and images are read.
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
        ' Mono hands the handlers' exceptions (Load) to ThreadException: they count too.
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
