<?xml version="1.0" encoding="utf-8"?>
<!--
  Phase 2 of GestUniEMens and Util_GestDM10: copies the UniEMens return adding the
  CaratteristicheContributive to the PosContributiva that lack them (no CSC), taken from
  CarContr\CarContr.xml with ext:NodoUniEMensCC(Matricola, AnnoMeseDenuncia).
  If the cache does not have the position, the PosContributiva stays as it was (AzSenzaCC lists it).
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
