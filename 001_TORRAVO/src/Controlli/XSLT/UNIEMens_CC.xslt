<?xml version="1.0" encoding="utf-8"?>
<!--
  Fase 2 di GestUniEMens e Util_GestDM10: copia la denuncia UniEMens aggiungendo le
  CaratteristicheContributive alle PosContributiva che ne sono prive (senza CSC), prese da
  CarContr\CarContr.xml con ext:NodoUniEMensCC(Matricola, AnnoMeseDenuncia).
  Se la cache non ha la posizione, la PosContributiva resta com'era (AzSenzaCC la elenca).
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform"
                xmlns:ext="urn:INPSextXSLT" exclude-result-prefixes="ext">

  <xsl:output method="xml" indent="yes" encoding="utf-8"/>
  <xsl:strip-space elements="*"/>

  <xsl:template match="@* | node()">
    <xsl:copy>
      <xsl:apply-templates select="@* | node()"/>
    </xsl:copy>
  </xsl:template>

  <xsl:template match="PosContributiva[not(CaratteristicheContributive/CSC)]">
    <xsl:variable name="CC" select="ext:NodoUniEMensCC(string(Matricola), string(../AnnoMeseDenuncia))"/>
    <xsl:choose>
      <xsl:when test="$CC/CSC">
        <xsl:copy>
          <xsl:apply-templates select="@* | Matricola"/>
          <xsl:copy-of select="$CC"/>
          <xsl:apply-templates select="node()[not(self::Matricola or self::CaratteristicheContributive)]"/>
        </xsl:copy>
      </xsl:when>
      <xsl:otherwise>
        <xsl:copy>
          <xsl:apply-templates select="@* | node()"/>
        </xsl:copy>
      </xsl:otherwise>
    </xsl:choose>
  </xsl:template>

</xsl:stylesheet>
