<?xml version="1.0" encoding="utf-8"?>
<!--
  Unificazione DM10 + EMens in UniEMens (bsFusioneFile.GeneraUniemens).
  Ingresso: Temp\AppoUNI.tmp, cioe' <DenunceMensili> che racchiude il DM10 XML di cFlat_XML
  (radice DenunceContributiveMensili) e/o la denuncia EMens validata (DenunceRetributiveMensili).
  Uscita: UNIEMens_Unif\UNiEMens.xml nella struttura di UNIEMens.xsd:
  - DatiMittente: per ogni dato il primo valorizzato fra EMens e DM10;
  - una Azienda per coppia CFAzienda + AnnoMeseDenuncia, nell'ordine in cui compare la prima volta,
    con le PosContributiva del DM10, poi i Collaboratore dell'EMens in un'unica ListaCollaboratori,
    poi le DenunciaIndividuale dell'EMens.
-->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">

  <xsl:output method="xml" indent="yes" encoding="utf-8"/>
  <xsl:strip-space elements="*"/>

  <xsl:key name="Aziende" match="Azienda"
           use="concat(normalize-space(CFAzienda), '|', normalize-space(AnnoMeseDenuncia))"/>

  <xsl:variable name="MittEM" select="/DenunceMensili/DenunceRetributiveMensili/DatiMittente"/>
  <xsl:variable name="MittDM" select="/DenunceMensili/DenunceContributiveMensili/DatiMittente"/>

  <xsl:template match="/DenunceMensili">
    <DenunceMensili>
      <xsl:if test="$MittEM | $MittDM">
        <DatiMittente>
          <xsl:attribute name="Tipo">
            <xsl:call-template name="Primo">
              <xsl:with-param name="em" select="$MittEM/@Tipo"/>
              <xsl:with-param name="dm" select="$MittDM/@Tipo"/>
            </xsl:call-template>
          </xsl:attribute>
          <xsl:call-template name="DatoMittente"><xsl:with-param name="nome" select="'CFPersonaMittente'"/></xsl:call-template>
          <xsl:call-template name="DatoMittente"><xsl:with-param name="nome" select="'RagSocMittente'"/></xsl:call-template>
          <xsl:call-template name="DatoMittente"><xsl:with-param name="nome" select="'CFMittente'"/></xsl:call-template>
          <xsl:call-template name="DatoMittente"><xsl:with-param name="nome" select="'CFSoftwarehouse'"/></xsl:call-template>
          <xsl:call-template name="DatoMittente"><xsl:with-param name="nome" select="'SedeINPS'"/></xsl:call-template>
        </DatiMittente>
      </xsl:if>
      <!-- una Azienda per gruppo, alla prima comparsa (il DM10 precede l'EMens nel file) -->
      <xsl:for-each select="*/Azienda">
        <xsl:variable name="gruppo" select="key('Aziende', concat(normalize-space(CFAzienda), '|', normalize-space(AnnoMeseDenuncia)))"/>
        <xsl:if test="generate-id(.) = generate-id($gruppo[1])">
          <Azienda>
            <AnnoMeseDenuncia><xsl:value-of select="normalize-space(AnnoMeseDenuncia)"/></AnnoMeseDenuncia>
            <CFAzienda><xsl:value-of select="normalize-space(CFAzienda)"/></CFAzienda>
            <RagSocAzienda>
              <xsl:value-of select="normalize-space(($gruppo/RagSocAzienda[normalize-space(.) != ''])[1])"/>
            </RagSocAzienda>
            <xsl:copy-of select="$gruppo/PosContributiva"/>
            <xsl:if test="$gruppo/ListaCollaboratori/Collaboratore">
              <ListaCollaboratori>
                <xsl:copy-of select="$gruppo/ListaCollaboratori/Collaboratore"/>
              </ListaCollaboratori>
            </xsl:if>
            <xsl:copy-of select="$gruppo/DenunciaIndividuale"/>
          </Azienda>
        </xsl:if>
      </xsl:for-each>
    </DenunceMensili>
  </xsl:template>

  <xsl:template name="DatoMittente">
    <xsl:param name="nome"/>
    <xsl:element name="{$nome}">
      <xsl:call-template name="Primo">
        <xsl:with-param name="em" select="$MittEM/*[local-name() = $nome]"/>
        <xsl:with-param name="dm" select="$MittDM/*[local-name() = $nome]"/>
      </xsl:call-template>
    </xsl:element>
  </xsl:template>

  <!-- il primo valore non vuoto, prima dall'EMens poi dal DM10 -->
  <xsl:template name="Primo">
    <xsl:param name="em"/>
    <xsl:param name="dm"/>
    <xsl:choose>
      <xsl:when test="$em[normalize-space(.) != '']">
        <xsl:value-of select="normalize-space($em[normalize-space(.) != ''][1])"/>
      </xsl:when>
      <xsl:otherwise>
        <xsl:value-of select="normalize-space($dm[normalize-space(.) != ''][1])"/>
      </xsl:otherwise>
    </xsl:choose>
  </xsl:template>

</xsl:stylesheet>
