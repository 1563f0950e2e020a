<?xml version="1.0" encoding="utf-8"?>
<!--
  Normalization (TCTL) of the EMens return before validation with EMens.xsd:
  identical copy, except that the text of each element loses leading, trailing and double spaces,
  and the elements left empty (no text and no attributes, also in descendants) are removed.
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
