<?xml version="1.0" encoding="utf-8"?>
<!--
  Errors of a DM10 (GestGravita): check log (Temp\LogVal.xml) -> HTML page with the
  errors of matricola $matr in period $periodo.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>

  <xsl:param name="oggi"/>
  <xsl:param name="matr"/>
  <xsl:param name="periodo"/>

  <xsl:template match="/">
    <html>
      <head>
        <title>Errori del DM10</title>
      </head>
      <body>
        <h3>Errori del DM10 - matricola <xsl:value-of select="$matr"/> - periodo <xsl:value-of select="$periodo"/></h3>
        <p>Elaborazione del <xsl:value-of select="translate($oggi, 'T', ' ')"/></p>
        <table border="1" cellpadding="3">
          <tr>
            <th>Errore</th>
            <th>Gravita'</th>
            <th>Contesto</th>
            <th>Descrizione</th>
            <th>Dati errati</th>
          </tr>
          <xsl:for-each select="*//Errore[chiave[@valore='Matricola'] = $matr and chiave[@valore='AnnoMeseDenuncia'] = $periodo]">
            <tr>
              <td><xsl:value-of select="chiave[@valore='Cod. Errore']"/></td>
              <td><xsl:value-of select="@gravita"/></td>
              <td><xsl:value-of select="@contesto"/></td>
              <td><xsl:value-of select="Msg"/></td>
              <td>
                <xsl:for-each select="arg">
                  <xsl:if test="position() &gt; 1"> - </xsl:if>
                  <xsl:value-of select="concat(@valore, ': ', .)"/>
                </xsl:for-each>
              </td>
            </tr>
          </xsl:for-each>
        </table>
      </body>
    </html>
  </xsl:template>

</xsl:stylesheet>
