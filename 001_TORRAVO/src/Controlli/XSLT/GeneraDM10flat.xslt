<?xml version="1.0" encoding="utf-8"?>
<!--
  Flat DM10 (phase 4 of Util_GestDM10): checked UniEMens return -> 120-column records
  ended by CR LF, in the layout that IXSAREN.cFlat_XML reads back.
    1 sender   : 24-53 RagSocMittente, 54-69 CFPersonaMittente, 78-81 SedeINPS, 82 Tipo
    2 position : 2-11 Matricola, 12-17 MMAAAA, 34-49 CFAzienda, 50-69 RagSocAzienda, 70-74 CSC,
                 75-90 CA, 93-100 DataEsecutivita GGMMAAAA (00000000 if absent),
                 103 TrattQuotaLav (1 = S, 0 = N), 104 RecPassivo (1 = C, 0 = R)
    3 row      : 2-17 as in record 2, 34 quadro (A, B, D, F), 35-38 code, 12-digit amounts
                 in 39-50, 51-62, 63-74, 75-86 (spaces if absent)
                 A: employees in service, fixed-term employees
                 B: NumDip, NumGG/NumSett/NumOre, Retribuzioni, SommeADebito
                 D: SommeACredito in 75-86
                 F: NumAutorizzazione, ordinary hours, overtime hours; code **68: Riga68NumDip
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="text" encoding="utf-8"/>

  <xsl:variable name="spazi" select="'                                                                                                                        '"/>
  <xsl:variable name="fine" select="'&#13;&#10;'"/>

  <!-- text left-aligned on n columns -->
  <xsl:template name="txt">
    <xsl:param name="v"/>
    <xsl:param name="n"/>
    <xsl:value-of select="substring(concat(normalize-space($v), $spazi), 1, $n)"/>
  </xsl:template>

  <!-- 12-digit amount; spaces if absent, zeros if $zero -->
  <xsl:template name="num">
    <xsl:param name="v"/>
    <xsl:param name="zero" select="false()"/>
    <xsl:choose>
      <xsl:when test="normalize-space($v) != ''">
        <xsl:value-of select="format-number($v, '000000000000')"/>
      </xsl:when>
      <xsl:when test="$zero">000000000000</xsl:when>
      <xsl:otherwise><xsl:value-of select="substring($spazi, 1, 12)"/></xsl:otherwise>
    </xsl:choose>
  </xsl:template>

  <xsl:template match="/">
    <xsl:apply-templates select="/*/DatiMittente"/>
    <xsl:apply-templates select="/*/Azienda/PosContributiva[DM10]"/>
  </xsl:template>

  <xsl:template match="DatiMittente">
    <xsl:value-of select="concat('1', substring($spazi, 1, 22))"/>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="RagSocMittente"/><xsl:with-param name="n" select="30"/></xsl:call-template>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="CFPersonaMittente"/><xsl:with-param name="n" select="16"/></xsl:call-template>
    <xsl:value-of select="substring($spazi, 1, 8)"/>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="SedeINPS"/><xsl:with-param name="n" select="4"/></xsl:call-template>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="@Tipo"/><xsl:with-param name="n" select="1"/></xsl:call-template>
    <xsl:value-of select="concat(substring($spazi, 1, 38), $fine)"/>
  </xsl:template>

  <xsl:template match="PosContributiva">
    <xsl:variable name="am" select="../AnnoMeseDenuncia"/>
    <xsl:variable name="chiave">
      <xsl:call-template name="txt"><xsl:with-param name="v" select="Matricola"/><xsl:with-param name="n" select="10"/></xsl:call-template>
      <xsl:value-of select="concat(substring($am, 6, 2), substring($am, 1, 4))"/>
    </xsl:variable>
    <xsl:variable name="ca">
      <xsl:for-each select="CaratteristicheContributive/CA"><xsl:value-of select="normalize-space(.)"/></xsl:for-each>
    </xsl:variable>
    <xsl:variable name="data" select="DM10/DataEsecutivita"/>
    <xsl:variable name="riga" select="concat('3', $chiave, substring($spazi, 1, 16))"/>

    <!-- record 2 -->
    <xsl:value-of select="concat('2', $chiave, substring($spazi, 1, 16))"/>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="../CFAzienda"/><xsl:with-param name="n" select="16"/></xsl:call-template>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="../RagSocAzienda"/><xsl:with-param name="n" select="20"/></xsl:call-template>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="CaratteristicheContributive/CSC"/><xsl:with-param name="n" select="5"/></xsl:call-template>
    <xsl:call-template name="txt"><xsl:with-param name="v" select="$ca"/><xsl:with-param name="n" select="16"/></xsl:call-template>
    <xsl:value-of select="substring($spazi, 1, 2)"/>
    <xsl:choose>
      <xsl:when test="normalize-space($data) != ''">
        <xsl:value-of select="concat(substring($data, 9, 2), substring($data, 6, 2), substring($data, 1, 4))"/>
      </xsl:when>
      <xsl:otherwise>00000000</xsl:otherwise>
    </xsl:choose>
    <xsl:value-of select="substring($spazi, 1, 2)"/>
    <xsl:choose>
      <xsl:when test="DM10/TrattQuotaLav = 'N'">0</xsl:when>
      <xsl:otherwise>1</xsl:otherwise>
    </xsl:choose>
    <xsl:choose>
      <xsl:when test="DM10/RecPassivo = 'C'">1</xsl:when>
      <xsl:otherwise>0</xsl:otherwise>
    </xsl:choose>
    <xsl:value-of select="concat(substring($spazi, 1, 16), $fine)"/>

    <!-- quadro A -->
    <xsl:for-each select="DM10/DatiQA[*]">
      <xsl:value-of select="concat($riga, 'A    ')"/>
      <xsl:call-template name="num"><xsl:with-param name="v" select="NumDipOccupati"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="NumDipTempoDeterminato"/></xsl:call-template>
      <xsl:value-of select="concat(substring($spazi, 1, 58), $fine)"/>
    </xsl:for-each>

    <!-- quadro B -->
    <xsl:for-each select="DM10/RigaQB">
      <xsl:value-of select="$riga"/>
      <xsl:call-template name="txt"><xsl:with-param name="v" select="concat('B', CodiceQB)"/><xsl:with-param name="n" select="5"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="NumDip"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="NumGG | NumSett | NumOre"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="Retribuzioni"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="SommeADebito"/></xsl:call-template>
      <xsl:value-of select="concat(substring($spazi, 1, 34), $fine)"/>
    </xsl:for-each>

    <!-- quadro D -->
    <xsl:for-each select="DM10/RigaQD">
      <xsl:value-of select="$riga"/>
      <xsl:call-template name="txt"><xsl:with-param name="v" select="concat('D', CodiceQD)"/><xsl:with-param name="n" select="41"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="SommeACredito"/><xsl:with-param name="zero" select="true()"/></xsl:call-template>
      <xsl:value-of select="concat(substring($spazi, 1, 34), $fine)"/>
    </xsl:for-each>

    <!-- quadro F -->
    <xsl:for-each select="DM10/RigaQF">
      <xsl:value-of select="concat($riga, 'F    ')"/>
      <xsl:call-template name="txt"><xsl:with-param name="v" select="NumAutorizzazione"/><xsl:with-param name="n" select="12"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="NumOreOrdinarie"/><xsl:with-param name="zero" select="true()"/></xsl:call-template>
      <xsl:call-template name="num"><xsl:with-param name="v" select="NumOreStraordinarie"/><xsl:with-param name="zero" select="true()"/></xsl:call-template>
      <xsl:value-of select="concat(substring($spazi, 1, 46), $fine)"/>
    </xsl:for-each>
    <xsl:for-each select="DM10/Riga68NumDip[normalize-space(.) != '']">
      <xsl:value-of select="concat($riga, 'F**68')"/>
      <xsl:call-template name="num"><xsl:with-param name="v" select="."/></xsl:call-template>
      <xsl:value-of select="concat(substring($spazi, 1, 70), $fine)"/>
    </xsl:for-each>
  </xsl:template>

</xsl:stylesheet>
