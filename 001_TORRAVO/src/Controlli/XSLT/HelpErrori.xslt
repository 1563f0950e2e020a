<?xml version="1.0" encoding="utf-8"?>
<!-- DM10 error guide: Controlli\XML\Errori.xml -> HTML page (HelpErrori) -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>

  <xsl:template match="/">
    <html>
      <head>
        <title>Guida agli errori DM10</title>
      </head>
      <body>
        <h3>Guida agli errori DM10</h3>
        <table border="1" cellpadding="3">
          <tr>
            <th>Codice</th>
            <th>Gravita'</th>
            <th>Descrizione</th>
          </tr>
          <xsl:for-each select="*//Table">
            <xsl:sort select="codice" data-type="number"/>
            <tr>
              <td><xsl:value-of select="codice"/></td>
              <td>
                <xsl:choose>
                  <xsl:when test="gravita &gt; 20">Bloccante</xsl:when>
                  <xsl:when test="gravita &gt; 10">Forzabile</xsl:when>
                  <xsl:otherwise>Segnalazione</xsl:otherwise>
                </xsl:choose>
              </td>
              <td><xsl:value-of select="aiuto"/></td>
            </tr>
          </xsl:for-each>
        </table>
      </body>
    </html>
  </xsl:template>

</xsl:stylesheet>
