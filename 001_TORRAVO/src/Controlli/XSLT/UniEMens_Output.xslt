<?xml version="1.0" encoding="utf-8"?>
<!--
  File to transmit (phase 4 of GestUniEMens): copy of the checked return, with the version
  of the checks ($vers), of the protocol ($versprot) and the processing date ($oggi) as
  attributes of the root.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="xml" encoding="utf-8" indent="yes"/>

  <xsl:param name="oggi"/>
  <xsl:param name="vers"/>
  <xsl:param name="versprot"/>

  <xsl:template match="/*">
    <xsl:copy>
      <xsl:copy-of select="@*"/>
      <xsl:attribute name="VersioneControlli"><xsl:value-of select="$vers"/></xsl:attribute>
      <xsl:attribute name="VersioneProtocollo"><xsl:value-of select="$versprot"/></xsl:attribute>
      <xsl:attribute name="DataElaborazione"><xsl:value-of select="$oggi"/></xsl:attribute>
      <xsl:apply-templates/>
    </xsl:copy>
  </xsl:template>

  <xsl:template match="@*|node()">
    <xsl:copy>
      <xsl:apply-templates select="@*|node()"/>
    </xsl:copy>
  </xsl:template>

</xsl:stylesheet>
