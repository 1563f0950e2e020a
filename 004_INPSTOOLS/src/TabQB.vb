Imports System.Globalization
Imports System.IO
Imports System.Xml

''' <summary>
''' Codici del quadro B (tabella QB di Controlli\XML\QuadroB.xml): CodUffQB da' le regole del codice
''' valido nel periodo, Nothing se non ce n'e'.
''' </summary>
Public Class TabQB
    Public Function CodUffQB(ByVal codice As String, ByVal dal As Date, ByVal al As Date) As CodUffQB
        Dim r As DataRow = RigaQB(Carica("QuadroB.xml"), codice, dal, al)
        If r Is Nothing Then Return Nothing
        CodUffQB = New CodUffQB
        With CodUffQB
            .NumDipendenti = r!Mask1 & ""
            .NumGiornate = r!Mask2 & ""
            .Retribuzioni = r!Mask3 & ""
            .SommaADebito = r!Mask4 & ""
            .TempoUnitarioMax = r!ValUnMax
            .TempoUnitarioMin = r!ValUnMin
        End With
    End Function
End Class

''' <summary>
''' Regole di un codice del quadro B: per ogni importo "S" richiesto, "N" non ammesso, altro libero;
''' i giorni per dipendente stanno fra TempoUnitarioMin e TempoUnitarioMax.
''' </summary>
Public Class CodUffQB
    Public NumDipendenti As String
    Public NumGiornate As String
    Public Retribuzioni As String
    Public SommaADebito As String
    Public TempoUnitarioMax As Double
    Public TempoUnitarioMin As Double
End Class

''' <summary>
''' Lettura delle tabelle di Controlli\XML (DataSet con schema in linea) sotto la cartella del
''' programma e ricerca delle righe valide in un periodo.
''' </summary>
Friend Module Tabelle

    Function Carica(ByVal NomeFile As String) As DataSet
        Carica = New DataSet
        Carica.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controlli", "XML", NomeFile), XmlReadMode.ReadSchema)
    End Function

    ''' <summary>
    ''' Righe che soddisfano il filtro e valgono per tutto il periodo (dal &lt;= Dal, al &gt;= Al);
    ''' Al 31/12/9999 (nessuna fine) vale come Al = Dal, come in Util_ListaQB.dv4C.
    ''' </summary>
    Function Righe(ByVal Tab As DataTable, ByVal Filtro As String, ByVal Dal As Date, ByVal Al As Date) As DataRow()
        If Al = #12/31/9999# Then Al = Dal
        Return Tab.Select(Filtro & String.Format(CultureInfo.InvariantCulture, " and dal <= #{0:MM/dd/yyyy}# and al >= #{1:MM/dd/yyyy}#", Dal, Al))
    End Function

    Function Prima(ByVal Righe() As DataRow) As DataRow
        If Righe.Length > 0 Then Return Righe(0)
        Return Nothing
    End Function

    ''' <summary>
    ''' Riga QB del codice; per un codice di 4 caratteri senza riga propria, quella dei primi tre
    ''' (qualifica e tipo contribuzione) se il quarto carattere e' in QUARTOCAR e ne' INCOMPQ4C ne'
    ''' INCOMPTC4C lo escludono, come lo propone Util_ListaQB.
    ''' </summary>
    Function RigaQB(ByVal ds As DataSet, ByVal Cod As String, ByVal Dal As Date, ByVal Al As Date) As DataRow
        Dim c4 As String = "codice = '" & Right(Cod, 1) & "'"
        RigaQB = Prima(Righe(ds.Tables("QB"), "codice = '" & Cod & "'", Dal, Al))
        If RigaQB Is Nothing AndAlso Len(Cod) = 4 AndAlso Righe(ds.Tables("QUARTOCAR"), c4, Dal, Al).Length > 0 _
            AndAlso Righe(ds.Tables("INCOMPQ4C"), c4 & " and qualifica = '" & Left(Cod, 1) & "'", Dal, Al).Length = 0 _
            AndAlso Righe(ds.Tables("INCOMPTC4C"), c4 & " and codtc = '" & Mid(Cod, 2, 2) & "'", Dal, Al).Length = 0 Then
            RigaQB = Prima(Righe(ds.Tables("QB"), "codice = '" & Left(Cod, 3) & "'", Dal, Al))
        End If
    End Function

    ''' <summary>La riga come elemento XML (nome della tabella, un figlio per colonna).</summary>
    Function Nodo(ByVal Riga As DataRow) As XmlNode
        Dim Tab As DataTable = Riga.Table.Clone
        Dim sw As New StringWriter
        Dim Doc As New XmlDocument
        Tab.ImportRow(Riga)
        Tab.WriteXml(sw)
        Doc.LoadXml(sw.ToString)
        Return Doc.DocumentElement.FirstChild
    End Function

    ''' <summary>Data da "YYYY-MM-DD", o da "YYYY-MM" (il primo del mese); vuota e' oggi.</summary>
    Function Data(ByVal s As String) As Date
        If s = "" Then Return Today
        Return DateSerial(Left(s, 4), Mid(s, 6, 2), If(Len(s) > 7, CInt(Mid(s, 9, 2)), 1))
    End Function

End Module
