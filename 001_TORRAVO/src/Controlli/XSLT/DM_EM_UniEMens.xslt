<?xml version="1.0" encoding="utf-8"?>
<!--
  Merging of DM10 + EMens into UniEMens (bsFusioneFile.GeneraUniemens).
  Input: Temp\AppoUNI.tmp, i.e. <DenunceMensili> wrapping the DM10 XML from cFlat_XML
  (root DenunceContributiveMensili) and/or the validated EMens return (DenunceRetributiveMensili).
  Output: UNIEMens_Unif\UNiEMens.xml in the structure of UNIEMens.xsd:
  - DatiMittente: for each item the first one filled in between EMens and DM10;
  - one Azienda per CFAzienda + AnnoMeseDenuncia pair, in order of first appearance,
    with the PosContributiva of the DM10, then the Collaboratore of the EMens in a single ListaCollaboratori,
    then the DenunciaIndividuale of the EMens.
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
      <!-- one Azienda per group, at its first appearance (the DM10 precedes the EMens in the file) -->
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

  <!-- the first non-empty value, first from the EMens then from the DM10 -->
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
