<?xml version="1.0" encoding="utf-8"?>
<!--
  Extended checks of the UniEMens return (phase 3 of GestUniEMens and Util_GestDM10) -> log:
    <Log><Errore gravita="1|2|3" contesto="..."><chiave valore="Matricola">..</chiave>
    <chiave valore="AnnoMeseDenuncia">..</chiave><chiave valore="CFAzienda">..</chiave>
    <chiave valore="Cod. Errore">..</chiave><Msg>..</Msg><arg valore="campo">..</arg></Errore></Log>
  gravita 1 warning, 2 forceable error, 3 blocking error (in Errori.xml 10, 20, 30).
  Errors of the DM10-QuadroA/B/D/F contexts are corrected or forced on the DM10; codes 4-17
  are those of the row editors (Util_RigaQB, Util_RigaQD, Util_RigaQF).
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform"
                xmlns:ext="urn:INPSextXSLT" exclude-result-prefixes="ext">
  <xsl:output method="xml" encoding="utf-8" indent="yes"/>

  <xsl:param name="oggi"/>
  <xsl:param name="vers"/>

  <xsl:template match="/">
    <Log data="{$oggi}" versione="{$vers}">
      <xsl:apply-templates select="/*/Azienda"/>
    </Log>
  </xsl:template>

  <xsl:template name="errore">
    <xsl:param name="g"/>
    <xsl:param name="c"/>
    <xsl:param name="n"/>
    <xsl:param name="m"/>
    <xsl:param name="a"/>
    <xsl:param name="v" select="*[name() = $a]"/>
    <Errore gravita="{$g}" contesto="{$c}">
      <xsl:if test="ancestor-or-self::PosContributiva">
        <chiave valore="Matricola"><xsl:value-of select="ancestor-or-self::PosContributiva/Matricola"/></chiave>
      </xsl:if>
      <chiave valore="AnnoMeseDenuncia"><xsl:value-of select="ancestor-or-self::Azienda/AnnoMeseDenuncia"/></chiave>
      <chiave valore="CFAzienda"><xsl:value-of select="ancestor-or-self::Azienda/CFAzienda"/></chiave>
      <chiave valore="Cod. Errore"><xsl:value-of select="$n"/></chiave>
      <Msg><xsl:value-of select="$m"/></Msg>
      <arg valore="{$a}"><xsl:value-of select="$v"/></arg>
    </Errore>
  </xsl:template>

  <xsl:template match="Azienda">
    <xsl:if test="ext:CodiceFiscaleEsatto(string(CFAzienda)) = ''">
      <xsl:call-template name="errore">
        <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'Azienda'"/><xsl:with-param name="n" select="2"/>
        <xsl:with-param name="m" select="'Codice fiscale azienda formalmente errato'"/><xsl:with-param name="a" select="'CFAzienda'"/>
      </xsl:call-template>
    </xsl:if>
    <xsl:apply-templates select="PosContributiva"/>
  </xsl:template>

  <xsl:template match="PosContributiva">
    <xsl:variable name="am" select="string(../AnnoMeseDenuncia)"/>
    <xsl:if test="ext:MatricolaEsatta(string(Matricola)) = ''">
      <xsl:call-template name="errore">
        <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'PosContributiva'"/><xsl:with-param name="n" select="1"/>
        <xsl:with-param name="m" select="'Matricola formalmente errata'"/><xsl:with-param name="a" select="'Matricola'"/>
      </xsl:call-template>
    </xsl:if>
    <xsl:for-each select="CaratteristicheContributive[not(ext:EsisteCSC(string(CSC)))]">
      <xsl:call-template name="errore">
        <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'CaratteristicheContributive'"/><xsl:with-param name="n" select="3"/>
        <xsl:with-param name="m" select="'Codice statistico contributivo inesistente'"/><xsl:with-param name="a" select="'CSC'"/>
      </xsl:call-template>
    </xsl:for-each>
    <xsl:for-each select="CaratteristicheContributive/CA[not(ext:EsisteCA(string(.), $am))]">
      <xsl:call-template name="errore">
        <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'CaratteristicheContributive'"/><xsl:with-param name="n" select="3"/>
        <xsl:with-param name="m" select="'Codice di autorizzazione inesistente nel periodo'"/><xsl:with-param name="a" select="'CA'"/>
        <xsl:with-param name="v" select="."/>
      </xsl:call-template>
    </xsl:for-each>
    <xsl:apply-templates select="DM10">
      <xsl:with-param name="am" select="$am"/>
    </xsl:apply-templates>
  </xsl:template>

  <xsl:template match="DM10">
    <xsl:param name="am"/>

    <!-- quadro A -->
    <xsl:for-each select="DatiQA[sum(NumDipTempoDeterminato) &gt; sum(NumDipOccupati)]">
      <xsl:call-template name="errore">
        <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroA'"/><xsl:with-param name="n" select="18"/>
        <xsl:with-param name="m" select="'Dipendenti a tempo determinato superiori ai dipendenti occupati'"/><xsl:with-param name="a" select="'NumDipTempoDeterminato'"/>
      </xsl:call-template>
    </xsl:for-each>

    <!-- quadro B: code rules (Mask1..4 = employees, days, wages, amount due: S required, N not allowed) -->
    <xsl:for-each select="RigaQB">
      <xsl:variable name="mask" select="ext:StringaCodUffQB(string(CodiceQB), $am)"/>
      <xsl:variable name="gg" select="NumGG | NumSett | NumOre"/>
      <xsl:choose>
        <xsl:when test="$mask = ''">
          <xsl:call-template name="errore">
            <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="14"/>
            <xsl:with-param name="m" select="'Codice non valido o inesistente'"/><xsl:with-param name="a" select="'CodiceQB'"/>
          </xsl:call-template>
        </xsl:when>
        <xsl:otherwise>
          <xsl:if test="substring($mask, 1, 1) = 'N' and NumDip &gt; 0">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="1"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="4"/>
              <xsl:with-param name="m" select="'Numero Dipendenti non richiesto'"/><xsl:with-param name="a" select="'NumDip'"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 1, 1) = 'S' and not(NumDip &gt; 0)">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="5"/>
              <xsl:with-param name="m" select="'Assente numero dipendenti'"/><xsl:with-param name="a" select="'NumDip'"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 2, 1) = 'N' and $gg &gt; 0">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="1"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="6"/>
              <xsl:with-param name="m" select="'Numero giornate non richiesto'"/><xsl:with-param name="a" select="'NumGG'"/><xsl:with-param name="v" select="$gg"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 2, 1) = 'S' and not($gg &gt; 0)">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="7"/>
              <xsl:with-param name="m" select="'Assente numero giornate'"/><xsl:with-param name="a" select="'NumGG'"/><xsl:with-param name="v" select="$gg"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 1, 2) = 'SS' and NumDip &gt; 0 and $gg &gt; NumDip * ext:NodoCodUffQB(string(CodiceQB), $am)/ValUnMax">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="8"/>
              <xsl:with-param name="m" select="'Numero GG/Ore incompatibili con numero dipendenti'"/><xsl:with-param name="a" select="'NumGG'"/><xsl:with-param name="v" select="$gg"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 3, 1) = 'N' and Retribuzioni &gt; 0">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="1"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="9"/>
              <xsl:with-param name="m" select="'Retribuzione non richiesta'"/><xsl:with-param name="a" select="'Retribuzioni'"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 3, 1) = 'S' and not(Retribuzioni &gt; 0)">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="10"/>
              <xsl:with-param name="m" select="'Assente Retribuzione'"/><xsl:with-param name="a" select="'Retribuzioni'"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 4, 1) = 'N' and SommeADebito &gt; 0">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="1"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="11"/>
              <xsl:with-param name="m" select="'Somma a debito non richiesta'"/><xsl:with-param name="a" select="'SommeADebito'"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 4, 1) = 'S' and not(SommeADebito &gt; 0)">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="12"/>
              <xsl:with-param name="m" select="'Assente Somma a debito'"/><xsl:with-param name="a" select="'SommeADebito'"/>
            </xsl:call-template>
          </xsl:if>
          <xsl:if test="substring($mask, 3, 2) = 'SS' and Retribuzioni &gt; 0 and number(SommeADebito) &gt;= number(Retribuzioni)">
            <xsl:call-template name="errore">
              <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroB'"/><xsl:with-param name="n" select="13"/>
              <xsl:with-param name="m" select="'Somma a debito maggiore o uguale a Retribuzione'"/><xsl:with-param name="a" select="'SommeADebito'"/>
            </xsl:call-template>
          </xsl:if>
        </xsl:otherwise>
      </xsl:choose>
    </xsl:for-each>

    <!-- quadro D -->
    <xsl:for-each select="RigaQD">
      <xsl:choose>
        <xsl:when test="ext:StringaCodUffQD(string(CodiceQD), $am) = ''">
          <xsl:call-template name="errore">
            <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'DM10-QuadroD'"/><xsl:with-param name="n" select="14"/>
            <xsl:with-param name="m" select="'Codice non valido o inesistente'"/><xsl:with-param name="a" select="'CodiceQD'"/>
          </xsl:call-template>
        </xsl:when>
        <xsl:when test="not(SommeACredito &gt; 0)">
          <xsl:call-template name="errore">
            <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroD'"/><xsl:with-param name="n" select="15"/>
            <xsl:with-param name="m" select="'Assente Somma a credito'"/><xsl:with-param name="a" select="'SommeACredito'"/>
          </xsl:call-template>
        </xsl:when>
      </xsl:choose>
    </xsl:for-each>

    <!-- quadro F -->
    <xsl:for-each select="RigaQF">
      <xsl:variable name="aut" select="normalize-space(NumAutorizzazione)"/>
      <xsl:choose>
        <xsl:when test="$aut = ''">
          <xsl:call-template name="errore">
            <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'DM10-QuadroF'"/><xsl:with-param name="n" select="16"/>
            <xsl:with-param name="m" select="'Numero autorizzazione assente'"/><xsl:with-param name="a" select="'NumAutorizzazione'"/>
          </xsl:call-template>
        </xsl:when>
        <xsl:when test="string-length($aut) != 12 or translate($aut, '0123456789', '') != ''">
          <xsl:call-template name="errore">
            <xsl:with-param name="g" select="3"/><xsl:with-param name="c" select="'DM10-QuadroF'"/><xsl:with-param name="n" select="1500"/>
            <xsl:with-param name="m" select="'Autorizzazione CIG formalmente errata'"/><xsl:with-param name="a" select="'NumAutorizzazione'"/>
          </xsl:call-template>
        </xsl:when>
        <xsl:when test="number($aut) = 0">
          <xsl:call-template name="errore">
            <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroF'"/><xsl:with-param name="n" select="17"/>
            <xsl:with-param name="m" select="'Numero autorizzazione assente'"/><xsl:with-param name="a" select="'NumAutorizzazione'"/>
          </xsl:call-template>
        </xsl:when>
      </xsl:choose>
      <xsl:if test="(NumOreOrdinarie &gt; 0) = (NumOreStraordinarie &gt; 0)">
        <xsl:call-template name="errore">
          <xsl:with-param name="g" select="2"/><xsl:with-param name="c" select="'DM10-QuadroF'"/><xsl:with-param name="n" select="17"/>
          <xsl:with-param name="m" select="'Ore conguagliate assenti o errate'"/><xsl:with-param name="a" select="'NumOreOrdinarie'"/>
        </xsl:call-template>
      </xsl:if>
    </xsl:for-each>
  </xsl:template>

</xsl:stylesheet>
