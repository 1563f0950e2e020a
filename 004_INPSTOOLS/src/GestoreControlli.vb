' Answers existence and compatibility questions about codes by looking them up in DataSets loaded
' from the Controlli\XML files, which are kept per file name for the life of the instance. Each
' public check names a rule (QUALTC, TIPOLAV, Q3TC, MALATTIA, CIG, CACA…) and hands its arguments
' to Incompatibile, which scans that rule's INCOMP rows and stops at the first row matching every
' field; the Compatibile… methods return its negation. String dates go through Data; checks
' without a date use Today as both ends of the period.
Imports System.Xml
Imports System.Xml.XPath

''' <summary>
''' Compatibility checks and lookups in the Controlli\XML tables. Qualification and contribution
''' type: TIPICONTRIB of QuadroB.xml; codes: QB and QD; CSC, CA and rules: Compatibilita.xml,
''' where each INCOMP row is a combination not allowed by its rule (empty fields match any
''' value; ca is searched among the given CAs, csc is the start of the CSC). strCC is a string
''' of concatenated two-character CAs. Without a date the checks apply as of today.
''' </summary>
Public Class GestoreControlli
    ''' <summary>
    ''' Each file is loaded by Carica on first use and then reused, so later changes to the file on
    ''' disk are not seen by this instance.
    ''' </summary>
    Private m_Tabelle As New Dictionary(Of String, DataSet)

    Private Function Tabella(ByVal NomeFile As String, ByVal Nome As String) As DataTable
        ' The whole DataSet is cached, so tables of the same file, such as QB and TIPICONTRIB of
        ' QuadroB.xml, share one load.
        If Not m_Tabelle.ContainsKey(NomeFile) Then m_Tabelle(NomeFile) = Carica(NomeFile)
        Return m_Tabelle(NomeFile).Tables(Nome)
    End Function

    ''' <summary>
    ''' An argument left at "" matches only an empty field: ConCA("") and "".StartsWith are false,
    ''' so a row naming a CA or CSC never fires for callers that pass none.
    ''' </summary>
    Private Function Incompatibile(ByVal Regola As String, ByVal Codice As String, ByVal Dal As Date, ByVal Al As Date, Optional ByVal Qual1 As String = "", Optional ByVal Qual2 As String = "", Optional ByVal TC As String = "", Optional ByVal strCC As String = "", Optional ByVal CSC As String = "") As Boolean
        For Each r As DataRow In Righe(Tabella("Compatibilita.xml", "INCOMP"), "regola = '" & Regola & "'", Dal, Al)
            ' For example, a MALATTIA row with codice "X", ca "AB" and every other field empty
            ' matches event "X" with strCC "CDAB", but not with "CABD", whose pairs are "CA" and
            ' "BD".
            If Vale(r!codice, Codice) AndAlso Vale(r!qual1, Qual1) AndAlso Vale(r!qual2, Qual2) AndAlso Vale(r!tc, TC) _
                AndAlso (r!ca & "" = "" OrElse ConCA(strCC, r!ca)) AndAlso (r!csc & "" = "" OrElse (CSC & "").StartsWith(r!csc)) Then Return True
        Next
        Return False
    End Function

    Private Function Vale(ByVal Campo As Object, ByVal Valore As String) As Boolean
        ' A DBNull field joined with "" gives "", so null and empty fields both act as wildcards.
        Return Campo & "" = "" OrElse Campo = Valore
    End Function

    Private Function ConCA(ByVal strCC As String, ByVal CA As String) As Boolean
        ' The scan moves in two-character steps from position 1, so "ABCD" contains "AB" and "CD"
        ' but not "BC".
        For i As Integer = 1 To Len(strCC) Step 2
            If Mid(strCC, i, 2) = CA Then Return True
        Next
        Return False
    End Function

    Public Function Compatibile(ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean
        ' Both tests use today's date: the TIPICONTRIB row must exist and no QUALTC row may
        ' exclude the qualifications and the type.
        Return Righe(Tabella("QuadroB.xml", "TIPICONTRIB"), "qualifica = '" & Qual1 & "' and codice = '" & TC & "'", Today, Today).Length > 0 _
            AndAlso Not Incompatibile("QUALTC", "", Today, Today, Qual1, Qual2, TC)
    End Function
    Public Function CompatibileTipoLav(ByVal TipoLav As String, ByVal Dal As String, ByVal strCC As String, ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean
        ' Dal is used for both ends of the period, so the rules are checked on that single day.
        Return Not Incompatibile("TIPOLAV", TipoLav, Data(Dal), Data(Dal), Qual1, Qual2, TC, strCC)
    End Function
    ''' <summary>From a stylesheet strCC arrives as a node set: their values are concatenated.</summary>
    Public Function CompatibileTipoLav1(ByVal TipoLav As String, ByVal Dal As String, ByVal strCC As Object, ByVal Qual1 As String, ByVal Qual2 As String, ByVal TC As String) As Boolean
        ' When called from a stylesheet, CA nodes "AB" and "CD" become "ABCD", the pair string
        ' ConCA expects; other values are passed on unchanged.
        If TypeOf strCC Is XPathNodeIterator Then
            Dim s As String = ""
            For Each n As XPathNavigator In strCC
                s = s & n.Value
            Next
            strCC = s
        End If
        Return CompatibileTipoLav(TipoLav, Dal, strCC, Qual1, Qual2, TC)
    End Function
    Public Function IncompatibileQ3TC(ByVal Qual3 As String, ByVal TC As String, ByVal Qdata As String) As Boolean
        ' Qual3 is compared with each row's codice field, and TC is passed by name into tc.
        Return Incompatibile("Q3TC", Qual3, Data(Qdata), Data(Qdata), TC:=TC)
    End Function
    Public Function CompatibileMalattia(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        Return Not Incompatibile("MALATTIA", CodEvento, Today, Today, strCC:=strCC)
    End Function
    Public Function CompatibileMaternita(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        Return Not Incompatibile("MATERNITA", CodEvento, Today, Today, strCC:=strCC)
    End Function
    Public Function CompatibileL88(ByVal strCC As String, ByVal CodEvento As String) As Boolean
        Return Not Incompatibile("L88", CodEvento, Today, Today, strCC:=strCC)
    End Function
    Public Function CompatibileCig(ByVal strCC As String, ByVal Qual1 As String, ByVal CodEvento As String) As Boolean
        Return Not Incompatibile("CIG", CodEvento, Today, Today, Qual1, strCC:=strCC)
    End Function
    Public Function CompatibileImponibile(ByVal strCC As String, ByVal Qual1 As String) As Boolean
        Return Not Incompatibile("IMPONIBILE", "", Today, Today, Qual1, strCC:=strCC)
    End Function

    Public Function NodoCodUffQB(ByVal cod As String, ByVal data As DateTime) As XmlNode
        ' A row that is not found gives Nothing, which callers must check.
        Dim r As DataRow = RigaQB(Tabella("QuadroB.xml", "QB").DataSet, cod, data, data)
        If r Is Nothing Then Return Nothing
        Return Nodo(r)
    End Function
    ''' <summary>The code's four flags Mask1..Mask4 concatenated (e.g. "SSSN"), "" if not valid.</summary>
    Public Function StringaCodUffQB(ByVal cod As String, ByVal data As DateTime) As String
        Dim r As DataRow = RigaQB(Tabella("QuadroB.xml", "QB").DataSet, cod, data, data)
        If r Is Nothing Then Return ""
        Return r!Mask1 & r!Mask2 & r!Mask3 & r!Mask4
    End Function
    Public Function NodoCodUffQD(ByVal cod As String, ByVal data As DateTime) As XmlNode
        Dim r As DataRow = Prima(Righe(Tabella("QuadroD.xml", "QD"), "codice = '" & cod & "'", data, data))
        If r Is Nothing Then Return Nothing
        Return Nodo(r)
    End Function
    ''' <summary>The code's description, "" if not valid.</summary>
    Public Function StringaCodUffQD(ByVal cod As String, ByVal data As DateTime) As String
        Dim r As DataRow = Prima(Righe(Tabella("QuadroD.xml", "QD"), "codice = '" & cod & "'", data, data))
        If r Is Nothing Then Return ""
        Return r!descr & ""
    End Function

    Public Function EsisteCSC(ByVal csc As String) As Boolean
        ' Unlike EsisteCA, this lookup uses no dates, so a CSC exists if any row has that code.
        Return Tabella("Compatibilita.xml", "CSC").Select("codice = '" & csc & "'").Length > 0
    End Function
    Public Function EsisteCA(ByVal ca As String, ByVal dal As DateTime, ByVal al As DateTime) As Boolean
        Return Righe(Tabella("Compatibilita.xml", "CA"), "codice = '" & ca & "'", dal, al).Length > 0
    End Function
    Public Function CompatibilitaCACA(ByVal ca As String, ByVal ca1 As String, ByVal dal As DateTime, ByVal al As DateTime) As Boolean
        ' The test runs both ways: a row with codice "AB" and ca "CD" rejects both (AB, CD) and
        ' (CD, AB), so rows need not be entered twice.
        Return Not (Incompatibile("CACA", ca, dal, al, strCC:=ca1) OrElse Incompatibile("CACA", ca1, dal, al, strCC:=ca))
    End Function
    Public Function CompatibilitaCACSC(ByVal ca As String, ByVal csc As String, ByVal dal As DateTime, ByVal al As DateTime) As Boolean
        ' The row's csc is a prefix: csc "70" excludes both "70101" and "70201".
        Return Not Incompatibile("CACSC", ca, dal, al, CSC:=csc)
    End Function
End Class
