<?xml version="1.0" encoding="utf-8"?>
<!--
  Normalizzazione (TCTL) della denuncia UniEMens prima della validazione con UNIEMens.xsd:
  copia identica, salvo che il testo di ogni elemento perde gli spazi in testa, in coda e doppi,
  e gli elementi rimasti vuoti (senza testo e senza attributi, anche nei discendenti) sono tolti.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">

  <xsl:output method="xml" indent="yes" encoding="utf-8"/>
  <xsl:strip-space elements="*"/>

  <xsl:template match="@* | node()">
    <xsl:copy>
      <xsl:apply-templates select="@* | node()"/>
    </xsl:copy>
  </xsl:template>

  <xsl:template match="text()">
    <xsl:value-of select="normalize-space(.)"/>
  </xsl:template>

  <xsl:template match="*[normalize-space(.) = '' and not(descendant-or-self::*/@*)]"/>

</xsl:stylesheet>
