Imports System.Globalization
Imports System.IO
Imports System.Xml

''' <summary>
''' Quadro B codes (table QB of Controlli\XML\QuadroB.xml): CodUffQB gives the rules of the code
''' valid in the period, Nothing if there is none.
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
''' Rules of a quadro B code: for each amount "S" required, "N" not allowed, anything else free;
''' the days per employee lie between TempoUnitarioMin and TempoUnitarioMax.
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
''' Reading of the Controlli\XML tables (DataSet with inline schema) under the program
''' folder and lookup of the rows valid in a period.
''' </summary>
Friend Module Tabelle

    Function Carica(ByVal NomeFile As String) As DataSet
        Carica = New DataSet
        Carica.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controlli", "XML", NomeFile), XmlReadMode.ReadSchema)
    End Function

    ''' <summary>
    ''' Rows that match the filter and are valid for the whole period (dal &lt;= Dal, al &gt;= Al);
    ''' Al 31/12/9999 (no end) counts as Al = Dal, as in Util_ListaQB.dv4C.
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
    ''' QB row of the code; for a 4-character code without its own row, that of the first three
    ''' (qualification and contribution type) if the fourth character is in QUARTOCAR and neither
    ''' INCOMPQ4C nor INCOMPTC4C excludes it, as Util_ListaQB offers it.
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

    ''' <summary>The row as an XML element (table name, one child per column).</summary>
    Function Nodo(ByVal Riga As DataRow) As XmlNode
        Dim Tab As DataTable = Riga.Table.Clone
        Dim sw As New StringWriter
        Dim Doc As New XmlDocument
        Tab.ImportRow(Riga)
        Tab.WriteXml(sw)
        Doc.LoadXml(sw.ToString)
        Return Doc.DocumentElement.FirstChild
    End Function

    ''' <summary>Date from "YYYY-MM-DD", or from "YYYY-MM" (the first of the month); empty is today.</summary>
    Function Data(ByVal s As String) As Date
        If s = "" Then Return Today
        Return DateSerial(Left(s, 4), Mid(s, 6, 2), If(Len(s) > 7, CInt(Mid(s, 9, 2)), 1))
    End Function

End Module
