<?xml version="1.0" encoding="utf-8"?>
<!--
  Summary of the content of a return (Log phase 2: DatiRiassuntivi "Distinta", GestUniEMens,
  Utility "Distinta" of a package): sender, totals, and for each company the contribution
  positions with the DM10 totals. Input UniEMens (DenunceMensili); also works for EMens
  and DM10 XML, which have the same elements. Output HTML.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">

  <xsl:output method="html" indent="yes" encoding="utf-8"/>

  <xsl:template match="/">
    <html>
      <head>
        <title>Distinta del contenuto del file</title>
        <style type="text/css">
          body { font-family: Verdana, Arial, sans-serif; font-size: 9pt; }
          h1 { font-size: 12pt; } h2 { font-size: 10pt; margin-top: 16px; }
          table { border-collapse: collapse; } th, td { border: 1px solid #999; padding: 2px 6px; }
          th { background: #dde; text-align: left; } td.num { text-align: right; }
        </style>
      </head>
      <body>
        <h1>Distinta del contenuto del file</h1>
        <xsl:apply-templates select="*/DatiMittente"/>
        <h2>Riepilogo</h2>
        <table>
          <tr><th>Aziende</th><td class="num"><xsl:value-of select="count(//Azienda)"/></td></tr>
          <tr><th>Posizioni contributive</th><td class="num"><xsl:value-of select="count(//PosContributiva)"/></td></tr>
          <tr><th>DM10</th><td class="num"><xsl:value-of select="count(//DM10)"/></td></tr>
          <tr><th>Collaboratori</th><td class="num"><xsl:value-of select="count(//ListaCollaboratori/Collaboratore)"/></td></tr>
          <tr><th>Denunce individuali</th><td class="num"><xsl:value-of select="count(//DenunciaIndividuale)"/></td></tr>
          <tr><th>Totale somme a debito (quadro B)</th><td class="num"><xsl:value-of select="sum(//RigaQB/SommeADebito[number(.) = number(.)])"/></td></tr>
          <tr><th>Totale somme a credito (quadro D)</th><td class="num"><xsl:value-of select="sum(//RigaQD/SommeACredito[number(.) = number(.)])"/></td></tr>
        </table>
        <xsl:apply-templates select="*/Azienda"/>
      </body>
    </html>
  </xsl:template>

  <xsl:template match="DatiMittente">
    <h2>Mittente</h2>
    <table>
      <tr><th>Tipologia</th><td><xsl:value-of select="@Tipo"/></td></tr>
      <tr><th>Cod. fisc. persona mittente</th><td><xsl:value-of select="CFPersonaMittente"/></td></tr>
      <tr><th>Ragione sociale mittente</th><td><xsl:value-of select="RagSocMittente"/></td></tr>
      <tr><th>Cod. fisc. mittente</th><td><xsl:value-of select="CFMittente"/></td></tr>
      <tr><th>Cod. fisc. software house</th><td><xsl:value-of select="CFSoftwarehouse"/></td></tr>
      <tr><th>Sede INPS</th><td><xsl:value-of select="SedeINPS"/></td></tr>
    </table>
  </xsl:template>

  <xsl:template match="Azienda">
    <h2>
      Azienda <xsl:value-of select="CFAzienda"/> - <xsl:value-of select="RagSocAzienda"/>
      - periodo <xsl:value-of select="AnnoMeseDenuncia"/>
    </h2>
    <xsl:if test="PosContributiva">
      <table>
        <tr>
          <th>Matricola</th><th>CSC</th><th>CA</th><th>Righe B</th><th>Somme a debito</th>
          <th>Righe D</th><th>Somme a credito</th><th>Righe F</th>
        </tr>
        <xsl:for-each select="PosContributiva">
          <tr>
            <td><xsl:value-of select="Matricola"/></td>
            <td><xsl:value-of select="CaratteristicheContributive/CSC"/></td>
            <td>
              <xsl:for-each select="CaratteristicheContributive/CA">
                <xsl:if test="position() > 1"><xsl:text> </xsl:text></xsl:if>
                <xsl:value-of select="."/>
              </xsl:for-each>
            </td>
            <td class="num"><xsl:value-of select="count(DM10/RigaQB)"/></td>
            <td class="num"><xsl:value-of select="sum(DM10/RigaQB/SommeADebito[number(.) = number(.)])"/></td>
            <td class="num"><xsl:value-of select="count(DM10/RigaQD)"/></td>
            <td class="num"><xsl:value-of select="sum(DM10/RigaQD/SommeACredito[number(.) = number(.)])"/></td>
            <td class="num"><xsl:value-of select="count(DM10/RigaQF)"/></td>
          </tr>
        </xsl:for-each>
      </table>
    </xsl:if>
    <p>
      Collaboratori: <xsl:value-of select="count(ListaCollaboratori/Collaboratore)"/>;
      denunce individuali: <xsl:value-of select="count(DenunciaIndividuale)"/>
    </p>
  </xsl:template>

</xsl:stylesheet>
