' Offers a pick list of ready-made markup snippets (XML and DTD declarations, HTML and XHTML tags,
' XML Schema elements and XSLT instructions) and writes the chosen one into rchTextBox. A click on
' btnListMbrs or Ctrl+Space in rchTextBox takes the text from the last "<" on the caret's line up
' to the caret as a prefix and passes it to ShowListMembers. ShowListMembers places and sizes
' lstbxHints at the caret, keeps the prefix in lstbxHints.Tag and calls FillListMembers, which
' rebuilds the entries, preselects the first one starting with the prefix and gives the list
' focus. Enter or a double-click then runs InsertListMember, which swaps the prefix for the
' selected snippet, while Escape only hides the list. The caret must not move between showing the
' list and inserting, since InsertListMember counts back from it, and Option Strict Off is what
' lets the Object-typed Tags be compared with strings here.
Option Strict Off
Option Explicit On

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Its Tag works as a switch: only the value "1" lets ShowListMembers show the list and lets
    ''' btnListMbrs_MouseEnter and btnListMbrs_MouseLeave swap its image.
    ''' </summary>
    Friend WithEvents btnListMbrs As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Rebuilds the entries from scratch on every call, then shows the list, selects the entry
    ''' matching the prefix and gives the list keyboard focus; in the shown code its only caller is
    ''' ShowListMembers, which has already placed and sized the list.
    ''' </summary>
    Private Sub FillListMembers(ByVal prefix As String)

        With lstbxHints
            ' Clearing first means repeated calls never stack a second copy of the same entries.
            .Items.Clear()
            ' BeginUpdate holds back redrawing until the EndUpdate below, so the list is painted
            ' once rather than after each of the roughly three hundred Add calls.
            .BeginUpdate()
            ' The insertion order matters because FindString at the end returns the first entry
            ' that starts with the prefix: declarations and processing instructions come first,
            ' then tags roughly in name order, with the XSLT instructions last. Example: the
            ' prefix "<!" selects "<!-- comments -->" and "<!E" selects "<!ELEMENT name
            ' (#PCDATA)>".
            .Items.Add("<!-- comments -->")
            .Items.Add("<![CDATA[\nany characters (including markup)\n]]>")
            .Items.Add("<![IGNORE[\nmarkup declarations\n]]>")
            .Items.Add("<![INCLUDE[\nmarkup declarations\n]]>")
            .Items.Add("<!ATTLIST element_name attribute_name (choice_1|choice_2) #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name attribute_type default_value>")
            .Items.Add("<!ATTLIST element_name attribute_name CDATA #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name CDATA #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name CDATA #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name (choice_1|choice_2) #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name (choice_1|choice_2) #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name ENTITIES #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name ENTITIES #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name ENTITIES #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name ENTITY #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name ENTITY #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name ENTITY #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name ID #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name ID #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name IDREF #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name IDREF #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name IDREF #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name IDREFS #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name IDREFS #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name IDREFS #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name NMTOKEN #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name NMTOKEN #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name NMTOKEN #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name NMTOKENS #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name NMTOKENS #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name NMTOKENS #REQUIRED>")
            .Items.Add("<!ATTLIST element_name attribute_name NOTATION (choice_1|choice_2) #FIXED ""default_value"">")
            .Items.Add("<!ATTLIST element_name attribute_name NOTATION (choice_1|choice_2) #IMPLIED>")
            .Items.Add("<!ATTLIST element_name attribute_name NOTATION (choice_1|choice_2) #REQUIRED>")
            ' These entries hold a whole DOCTYPE line, public identifier and DTD location
            ' included, so choosing one inserts the full declaration.
            .Items.Add("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Frameset//EN"" ""http://www.w3.org/TR/html4/frameset.dtd"">")
            .Items.Add("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"" ""http://www.w3.org/TR/html4/loose.dtd"">")
            .Items.Add("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01//EN"" ""http://www.w3.org/TR/html4/strict.dtd"">")
            .Items.Add("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Frameset//EN"" ""DTD/xhtml1-frameset.dtd"">")
            .Items.Add("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Strict//EN"" ""DTD/xhtml1-strict.dtd"">")
            .Items.Add("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""DTD/xhtml1-transitional.dtd"">")
            .Items.Add("<!DOCTYPE root_element [\ninsert DTD here\n]>")
            .Items.Add("<!DOCTYPE root_element PUBLIC ""DTD_name"" ""DTD_location"">")
            .Items.Add("<!DOCTYPE root_element SYSTEM ""DTD_location"">")
            .Items.Add("<!ELEMENT name (#PCDATA)>")
            .Items.Add("<!ELEMENT name ANY>")
            .Items.Add("<!ELEMENT name EMPTY>")
            .Items.Add("<!ELEMENT parent_name (#PCDATA|child_name_1)*>")
            .Items.Add("<!ELEMENT parent_name (child_name)>")
            .Items.Add("<!ELEMENT parent_name (child_name*)>")
            .Items.Add("<!ELEMENT parent_name (child_name?)>")
            .Items.Add("<!ELEMENT parent_name (child_name_1,child_name_2,child_name_3)>")
            .Items.Add("<!ELEMENT parent_name (child_name_1|child_name_2)>")
            .Items.Add("<!ELEMENT parent_name (child_name+)>")
            .Items.Add("<!ENTITY % entity_name ""entity_value"">")
            .Items.Add("<!ENTITY % entity_name PUBLIC ""public_ID"" ""URI"">")
            .Items.Add("<!ENTITY % entity_name SYSTEM ""URI"">")
            .Items.Add("<!ENTITY entity_name ""replacement text"">")
            .Items.Add("<!ENTITY entity_name PUBLIC ""public_ID"" ""URI"" NDATA notation_type>")
            .Items.Add("<!ENTITY entity_name PUBLIC ""public_ID"" ""URI"">")
            .Items.Add("<!ENTITY entity_name SYSTEM ""URI"" NDATA notation_type>")
            .Items.Add("<!ENTITY entity_name SYSTEM ""URI"">")
            .Items.Add("<!NOTATION name PUBLIC ""public_ID"" ""URI"">")
            .Items.Add("<!NOTATION name SYSTEM ""URI"">")
            .Items.Add("<?PI-target ?>")
            .Items.Add("<?xml version="""" ?>")
            .Items.Add("<?xml version="""" encoding="""" standalone="""" ?>")
            ' Many tags come as a pair, a form with empty attribute slots and a bare form;
            ' whichever is added first is the one a prefix such as "<all" selects.
            .Items.Add("<a></a>")
            .Items.Add("<abbr></abbr>")
            .Items.Add("<acronym></acronym>")
            .Items.Add("<address></address>")
            .Items.Add("<all id="""" maxOccurs="""" minOccurs=""""></all>")
            .Items.Add("<all></all>")
            .Items.Add("<annotation id=""""></annotation>")
            .Items.Add("<annotation></annotation>")
            .Items.Add("<any id="""" maxOccurs="""" minOccurs="""" namespace="""" processContents=""""></any>")
            .Items.Add("<any></any>")
            .Items.Add("<anyAttribute id="""" namespace="""" processContents=""""></anyAttribute>")
            .Items.Add("<anyAttribute></anyAttribute>")
            .Items.Add("<appinfo source=""""></appinfo>")
            .Items.Add("<appinfo></appinfo>")
            .Items.Add("<area shape="""" alt="""" />")
            ' FindString ignores case, so "<ar" and "<AR" both land on the lowercase <area
            ' shape="" alt="" /> entry added just above, and the uppercase form is reached by
            ' moving on from it.
            .Items.Add("<AREA SHAPE="""" ALT="""">")
            .Items.Add("<attribute default="""" fixed="""" form="""" id="""" name="""" ref="""" type="""" use=""""></attribute>")
            .Items.Add("<attribute></attribute>")
            .Items.Add("<attributeGroup id="""" name="""" ref=""""></attributeGroup>")
            .Items.Add("<attributeGroup ref=""""></attributeGroup>")
            .Items.Add("<b></b>")
            .Items.Add("<base href="""" />")
            .Items.Add("<BASE HREF="""">")
            .Items.Add("<bdo dir=""""></bdo>")
            .Items.Add("<big></big>")
            .Items.Add("<blockquote></blockquote>")
            .Items.Add("<body></body>")
            .Items.Add("<br />")
            .Items.Add("<BR>")
            .Items.Add("<button type=""""></button>")
            .Items.Add("<caption></caption>")
            .Items.Add("<choice id="""" maxOccurs="""" minOccurs=""""></choice>")
            .Items.Add("<choice></choice>")
            .Items.Add("<cite></cite>")
            .Items.Add("<code></code>")
            .Items.Add("<col span="""" />")
            .Items.Add("<COL SPAN="""">")
            ' Here the uppercase form comes before the lowercase one, so the prefix "<colg"
            ' selects <COLGROUP SPAN=""></COLGROUP> rather than the entry below it.
            .Items.Add("<COLGROUP SPAN=""""></COLGROUP>")
            .Items.Add("<colgroup span=""1""></colgroup>")
            .Items.Add("<complexContent id="""" mixed=""""></complexContent>")
            .Items.Add("<complexContent></complexContent>")
            .Items.Add("<complexType abstract="""" block="""" final="""" id="""" mixed="""" name=""""></complexType>")
            .Items.Add("<complexType></complexType>")
            .Items.Add("<dd></dd>")
            .Items.Add("<del></del>")
            .Items.Add("<dfn></dfn>")
            .Items.Add("<div></div>")
            .Items.Add("<dl></dl>")
            .Items.Add("<documentation source="""" xml:lang=""""></documentation>")
            .Items.Add("<documentation></documentation>")
            .Items.Add("<dt></dt>")
            .Items.Add("<duration id="""" value="""" fixed=""""></duration>")
            .Items.Add("<duration value=""""></duration>")
            .Items.Add("<element abstract="""" block="""" default="""" final="""" fixed="""" form="""" id="""" maxOccurs="""" minOccurs="""" name="""" nillable="""" ref="""" substitutionGroup="""" type=""""></element>")
            .Items.Add("<element></element>")
            .Items.Add("<em></em>")
            .Items.Add("<encoding id="""" value="""" fixed=""""></encoding>")
            .Items.Add("<encoding value=""""></encoding>")
            .Items.Add("<enumeration id="""" value="""" fixed=""""></enumeration>")
            .Items.Add("<enumeration value=""""></enumeration>")
            .Items.Add("<extension base="""" id=""""></extension>")
            .Items.Add("<extension base=""""></extension>")
            .Items.Add("<field id="""" xpath=""""></field>")
            .Items.Add("<field xpath=""""></field>")
            .Items.Add("<fieldset></fieldset>")
            .Items.Add("<form action="""" method=""""></form>")
            .Items.Add("<frame frameborder="""" scrolling="""" />")
            .Items.Add("<FRAME FRAMEBORDER="""" SCROLLING="""">")
            .Items.Add("<frameset></frameset>")
            .Items.Add("<group name=""""></group>")
            .Items.Add("<h1></h1>")
            .Items.Add("<h2></h2>")
            .Items.Add("<h3></h3>")
            .Items.Add("<h4></h4>")
            .Items.Add("<h5></h5>")
            .Items.Add("<h6></h6>")
            .Items.Add("<head></head>")
            .Items.Add("<hr />")
            .Items.Add("<HR>")
            .Items.Add("<html xmlns=""http://www.w3.org/1999/xhtml"" xml:lang=""en"" lang=""en""></html>")
            .Items.Add("<HTML></HTML>")
            .Items.Add("<i></i>")
            .Items.Add("<iframe frameborder="""" scrolling=""""></iframe>")
            .Items.Add("<img src="""" alt="""" />")
            .Items.Add("<IMG SRC="""" ALT="""">")
            .Items.Add("<import id="""" namespace="""" schemaLocation=""""></import>")
            .Items.Add("<import></import>")
            .Items.Add("<include id="""" schemaLocation=""""></include>")
            .Items.Add("<include schemaLocation=""""></include>")
            .Items.Add("<input type="""" />")
            .Items.Add("<INPUT TYPE="""">")
            .Items.Add("<ins></ins>")
            .Items.Add("<kbd></kbd>")
            .Items.Add("<key id="""" name=""""></key>")
            .Items.Add("<key name=""""></key>")
            .Items.Add("<keyref id="""" name="""" refer=""""></keyref>")
            .Items.Add("<keyref name="""" refer=""""></keyref>")
            .Items.Add("<label></label>")
            .Items.Add("<legend></legend>")
            .Items.Add("<length id="""" value="""" fixed=""""></length>")
            .Items.Add("<length value=""""></length>")
            .Items.Add("<li></li>")
            .Items.Add("<link></link>")
            .Items.Add("<list id="""" itemType=""""></list>")
            .Items.Add("<list></list>")
            .Items.Add("<map id="""" name=""""></map>")
            .Items.Add("<MAP NAME=""""></MAP>")
            .Items.Add("<maxExclusive id="""" value="""" fixed=""""></maxExclusive>")
            .Items.Add("<maxExclusive value=""""></maxExclusive>")
            .Items.Add("<maxInclusive id="""" value="""" fixed=""""></maxInclusive>")
            .Items.Add("<maxInclusive value=""""></maxInclusive>")
            .Items.Add("<maxLength id="""" value="""" fixed=""""></maxLength>")
            .Items.Add("<maxLength value=""""></maxLength>")
            .Items.Add("<meta content="""" />")
            .Items.Add("<META CONTENT="""">")
            .Items.Add("<minExclusive id="""" value="""" fixed=""""></minExclusive>")
            .Items.Add("<minExclusive value=""""></minExclusive>")
            .Items.Add("<minInclusive id="""" value="""" fixed=""""></minInclusive>")
            .Items.Add("<minInclusive value=""""></minInclusive>")
            .Items.Add("<minLength id="""" value="""" fixed=""""></minLength>")
            .Items.Add("<minLength value=""""></minLength>")
            .Items.Add("<noframes></noframes>")
            .Items.Add("<noscript></noscript>")
            .Items.Add("<notation id="""" name="""" public="""" system=""""></notation>")
            .Items.Add("<notation name="""" public=""""></notation>")
            .Items.Add("<object></object>")
            .Items.Add("<ol></ol>")
            .Items.Add("<optgroup></optgroup>")
            .Items.Add("<option></option>")
            .Items.Add("<p></p>")
            .Items.Add("<param id="""" name="""" valuetype="""" />")
            .Items.Add("<PARAM NAME="""" VALUETYPE="""">")
            .Items.Add("<pattern id="""" value="""" fixed=""""></pattern>")
            .Items.Add("<pattern value=""""></pattern>")
            .Items.Add("<period id="""" value="""" fixed=""""></period>")
            .Items.Add("<period value=""""></period>")
            .Items.Add("<pre></pre>")
            .Items.Add("<precision id="""" value="""" fixed=""""></precision>")
            .Items.Add("<precision value=""""></precision>")
            .Items.Add("<q></q>")
            .Items.Add("<redefine id="""" schemaLocation=""""></redefine>")
            .Items.Add("<redefine schemaLocation=""""></redefine>")
            .Items.Add("<restriction id="""" base=""""></restriction>")
            .Items.Add("<restriction></restriction>")
            .Items.Add("<samp></samp>")
            .Items.Add("<scale id="""" value="""" fixed=""""></scale>")
            .Items.Add("<scale value=""""></scale>")
            .Items.Add("<schema attributeFormDefault="""" blockDefault="""" elementFormDefault="""" finalDefault="""" id="""" targetNamespace="""" version="""" xml:lang=""""></schema>")
            .Items.Add("<schema></schema>")
            .Items.Add("<script type=""""></script>")
            .Items.Add("<select></select>")
            .Items.Add("<selector id="""" xpath=""""></selector>")
            .Items.Add("<selector xpath=""""></selector>")
            .Items.Add("<sequence id="""" maxOccurs="""" minOccurs=""""></sequence>")
            .Items.Add("<sequence></sequence>")
            .Items.Add("<simpleContent id=""""></simpleContent>")
            .Items.Add("<simpleContent></simpleContent>")
            .Items.Add("<simpleType final="""" id="""" name=""""></simpleType>")
            .Items.Add("<simpleType></simpleType>")
            .Items.Add("<small></small>")
            .Items.Add("<span></span>")
            .Items.Add("<strong></strong>")
            .Items.Add("<style type=""""></style>")
            .Items.Add("<sub></sub>")
            .Items.Add("<sup></sup>")
            .Items.Add("<table></table>")
            .Items.Add("<tbody></tbody>")
            .Items.Add("<td rowspan="""" colspan=""""></td>")
            .Items.Add("<textarea rows="""" cols=""""></textarea>")
            .Items.Add("<tfoot></tfoot>")
            .Items.Add("<th rowspan="""" colspan=""""></th>")
            .Items.Add("<thead></thead>")
            .Items.Add("<title></title>")
            .Items.Add("<tr></tr>")
            .Items.Add("<tt></tt>")
            .Items.Add("<ul></ul>")
            .Items.Add("<union memberTypes="""" id=""""></union>")
            .Items.Add("<union></union>")
            .Items.Add("<unique id="""" name=""""></unique>")
            .Items.Add("<unique name=""""></unique>")
            .Items.Add("<var></var>")
            .Items.Add("<whiteSpace id="""" value="""" fixed=""""></whiteSpace>")
            .Items.Add("<whiteSpace value=""""></whiteSpace>")
            ' Every XSLT entry starts with "<xsl:", so typing "<x" or "<xsl:" selects
            ' "<xsl:apply-imports />", the first of them.
            .Items.Add("<xsl:apply-imports />")
            .Items.Add("<xsl:apply-templates select="""" mode=""""></xsl:apply-templates>")
            .Items.Add("<xsl:apply-templates></xsl:apply-templates>")
            .Items.Add("<xsl:attribute name="""" namespace=""""></xsl:attribute>")
            .Items.Add("<xsl:attribute name=""""></xsl:attribute>")
            .Items.Add("<xsl:attribute-set name="""" use-attribute-sets=""""></xsl:attribute-set>")
            .Items.Add("<xsl:attribute-set name=""""></xsl:attribute-set>")
            .Items.Add("<xsl:call-template name=""""></xsl:call-template>")
            .Items.Add("<xsl:choose></xsl:choose>")
            .Items.Add("<xsl:comment></xsl:comment>")
            .Items.Add("<xsl:copy use-attribute-sets=""""></xsl:copy>")
            .Items.Add("<xsl:copy></xsl:copy>")
            .Items.Add("<xsl:copy-of select="""" />")
            .Items.Add("<xsl:decimal-format />")
            .Items.Add("<xsl:decimal-format name="""" decimal-separator="""" grouping-separator="""" infinity="""" minus-sign="""" NaN="""" percent="""" per-mille="""" zero-digit="""" digit="""" pattern-separator="""" />")
            .Items.Add("<xsl:element name="""" namespace="""" use-attribute-sets=""""></xsl:element>")
            .Items.Add("<xsl:element name=""""></xsl:element>")
            .Items.Add("<xsl:fallback></xsl:fallback>")
            .Items.Add("<xsl:for-each select=""""></xsl:for-each>")
            .Items.Add("<xsl:if test=""""></xsl:if>")
            .Items.Add("<xsl:import href="""" />")
            .Items.Add("<xsl:include href="""" />")
            .Items.Add("<xsl:key name="""" match="""" use="""" />")
            .Items.Add("<xsl:message terminate=""""></xsl:message>")
            .Items.Add("<xsl:message></xsl:message>")
            .Items.Add("<xsl:namespace-alias stylesheet-prefix="""" result-prefix="""" />")
            .Items.Add("<xsl:number />")
            .Items.Add("<xsl:number level="""" count="""" from="""" value="""" format="""" lang="""" letter-value="""" grouping-separator="""" grouping-size="""" />")
            .Items.Add("<xsl:otherwise></xsl:otherwise>")
            .Items.Add("<xsl:output />")
            .Items.Add("<xsl:output method="""" version="""" encoding="""" omit-xml-declaration="""" standalone="""" doctype-public="""" doctype-system="""" cdata-section-elements="""" indent="""" media-type="""" />")
            .Items.Add("<xsl:param name="""" select=""""></xsl:param>")
            .Items.Add("<xsl:param name=""""></xsl:param>")
            .Items.Add("<xsl:preserve-space elements="""" />")
            .Items.Add("<xsl:processing-instruction name=""""></xsl:processing-instruction>")
            .Items.Add("<xsl:sort />")
            .Items.Add("<xsl:sort select="""" lang="""" data-type="""" order="""" case-order="""" />")
            .Items.Add("<xsl:strip-space elements="""" />")
            .Items.Add("<xsl:stylesheet id="""" extension-element-prefixes="""" exclude-result-prefixes="""" version=""""></xsl:stylesheet>")
            .Items.Add("<xsl:stylesheet version=""""></xsl:stylesheet>")
            .Items.Add("<xsl:template match="""" name="""" priority="""" mode=""""></xsl:template>")
            .Items.Add("<xsl:template></xsl:template>")
            .Items.Add("<xsl:text disable-output-escaping=""""></xsl:text>")
            .Items.Add("<xsl:text></xsl:text>")
            .Items.Add("<xsl:transform id="""" extension-element-prefixes="""" exclude-result-prefixes="""" version=""""></xsl:transform>")
            .Items.Add("<xsl:transform version=""""></xsl:transform>")
            .Items.Add("<xsl:value-of select="""" />")
            .Items.Add("<xsl:value-of select="""" disable-output-escaping="""" />")
            .Items.Add("<xsl:variable name="""" select=""""></xsl:variable>")
            .Items.Add("<xsl:variable name=""""></xsl:variable>")
            .Items.Add("<xsl:when test=""""></xsl:when>")
            .Items.Add("<xsl:with-param name="""" select=""""></xsl:with-param>")
            .Items.Add("<xsl:with-param name=""""></xsl:with-param>")
            ' EndUpdate closes the BeginUpdate above and lets the list redraw with all its
            ' entries.
            .EndUpdate()
            ' This makes the list visible again after Escape, an insert or the narrow-space exit
            ' in ShowListMembers had hidden it.
            .Visible = True
            .Show()

            ' FindString compares from the start of each entry without regard to case and returns
            ' -1 when none matches, which leaves no entry selected; an empty prefix selects the
            ' first entry instead. Example: "<ta" selects "<table></table>" and "<zz" selects
            ' nothing. IIf works out both of its arguments and returns an Object, which Option
            ' Strict Off lets into SelectedIndex.
            .SelectedIndex = IIf(prefix = "", 0, .FindString(prefix))

            ' Moving focus into the list is what sends the following Enter, Escape and arrow keys
            ' to the list and lstbxHints_KeyDown instead of to rchTextBox.
            .Select()
            .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Builds the same prefix that rchTextBox_KeyUp builds for Ctrl+Space and hands it to
    ''' ShowListMembers, which decides whether the list actually appears.
    ''' </summary>
    Private Sub btnListMbrs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListMbrs.Click

        Dim ix As Integer, iNewl As Integer
        Dim prefix As String
        With rchTextBox
            prefix = ""

            ' Prefix rule: take the text from the last "<" up to the caret, but only if that "<"
            ' is on the caret's line. InStrRev gives 1-based positions and SelectionStart is a
            ' 0-based count, hence the + 1. Example: Text "ab" & vbLf & "<ta" with the caret at 6
            ' finds "<" at 4 and the line feed at 3, so prefix = Mid(Text, 4, 6 - 4 + 1) = "<ta".
            ' With no "<" after the last line feed, the prefix stays "".
            ix = InStrRev(Mid(.Text, 1, .SelectionStart), "<")
            ' Both searches look only at the text before the caret, so ix and iNewl are 1-based
            ' positions in that text, with 0 meaning not found.
            iNewl = InStrRev(Mid(.Text, 1, .SelectionStart), vbLf)
            ' The prefix is not cut at a closing ">" or a space: with Text "x<b>hi" and the caret
            ' at 6, ix is 2 and iNewl 0, so the prefix is "<b>hi", which matches no entry and
            ' leaves the list, if it opens, with nothing selected.
            If ix > iNewl And ix > 0 Then
                prefix = Mid(.Text, ix, .SelectionStart - ix + 1)
            End If
            ' ShowListMembers is called even with an empty prefix; then the list opens on its
            ' first entry and InsertListMember inserts without deleting anything.
            ShowListMembers(prefix)
        End With

    End Sub

    ''' <summary>
    ''' Shows the list only when rchTextBox holds text and btnListMbrs.Tag is "1"; otherwise
    ''' lstbxHints is left as it is and only the button image is reset. The list is placed under the
    ''' caret, or above it near the bottom edge, and its width runs from the caret to the editor's
    ''' right side, from 40 up to 600 pixels.
    ''' </summary>
    Private Sub ShowListMembers(Optional ByVal prefix As String = "")

        Dim lpos As Point
        Dim intWidth, intHeight As Integer

        ' And, unlike AndAlso, evaluates both tests; under Option Strict Off the Object-typed Tag
        ' is compared with "1" as a string, and a Tag of Nothing does not equal "1".
        If rchTextBox.Text.Length > 0 _
        And btnListMbrs.Tag = "1" Then  ' Position & Width & Show Listbox
            With lstbxHints
                ' GetPositionFromCharIndex gives the top-left corner of the character at the caret
                ' in rchTextBox's client coordinates, and those numbers are used directly as the
                ' list's Left and Top.
                lpos = rchTextBox.GetPositionFromCharIndex(rchTextBox.SelectionStart)
                .Left = lpos.X
                ' The list starts one font height plus 25 pixels below the caret's top edge;
                ' example: a caret at Y 40 with a font height of 16 gives Top 81.
                .Top = lpos.Y + rchTextBox.Font.Height + 25

                ' The width runs from the list's left edge to the editor's right side, less a
                ' vertical scroll bar and one pixel; example: an editor 500 wide, Left 100 and a
                ' 17-pixel scroll bar give 382.
                intWidth = rchTextBox.Width - .Left - _
                        SystemInformation.VerticalScrollBarWidth - 1

                ' The height is always 120, so the test below asks whether 120 pixels fit between
                ' the list's Top and the editor's bottom, less a horizontal scroll bar.
                intHeight = 120
                'Not enough horizontal space
                If intWidth < 40 Then
                    ' With less than 40 pixels right of the caret the list is hidden rather than
                    ' squeezed, and Exit Sub also skips FillListMembers and leaves lstbxHints.Tag
                    ' unchanged.
                    .Visible = False
                    Exit Sub
                Else
                    'Too much horizontal space
                    If intWidth > 600 Then intWidth = 600
                End If
                'Not enough vertical room below the cursor, draw above
                If rchTextBox.Height - .Top - _
                    SystemInformation.HorizontalScrollBarHeight < intHeight Then _
                    .Top -= (intHeight + 2)
                ' When there was too little room below, Top was reduced by 122, the list's height
                ' plus 2, which puts the list above the caret line; example: caret Y 200 and font
                ' height 16 give Top 241, moved up to 119.
                .Width = intWidth
                .Height = intHeight
                ' InsertListMember reads this Tag to know how many typed characters to replace. It is
                ' set on every call, including to "" when no tag is being typed.
                .Tag = prefix
            End With

            ' Filling happens after positioning, so FillListMembers shows the list already at its
            ' new place and size.
            Call FillListMembers(prefix)

        End If

        ' This runs whether or not the list was shown, except after the early exit above;
        ' btnListMbrs_MouseLeave sets the same image.
        btnListMbrs.Image = AppImages.StringImage(AppImages.gifListMbrs)

    End Sub

    ''' <summary>
    ''' The image swap is tied to the same Tag switch as ShowListMembers, so with any Tag other than
    ''' "1" the button keeps its image.
    ''' </summary>
    Private Sub btnListMbrs_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListMbrs.MouseEnter

        If btnListMbrs.Tag = "1" Then btnListMbrs.Image = AppImages.StringImage(AppImages.gifListMbrs1)
        ' Hovering also moves focus back to rchTextBox when FileOpen is False, which takes focus
        ' away from an open list even though the list stays visible.
        If Not FileOpen Then rchTextBox.Focus()

    End Sub

    ''' <summary>
    ''' Restores the normal image, the same one ShowListMembers sets, but again only while Tag is
    ''' "1".
    ''' </summary>
    Private Sub btnListMbrs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListMbrs.MouseLeave

        If btnListMbrs.Tag = "1" Then btnListMbrs.Image = AppImages.StringImage(AppImages.gifListMbrs)

    End Sub

    ''' <summary>
    ''' Only Enter and Escape are handled here; other keys such as the arrows keep the ListBox's own
    ''' behaviour of moving the selection that FindString preset.
    ''' </summary>
    Private Sub lstbxHints_KeyDown( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstbxHints.KeyDown

        With lstbxHints
            ' Enter inserts the selection. Escape hides the list without touching the text, and
            ' Tag is left as it is until ShowListMembers overwrites it.
            If e.KeyCode = Keys.Enter Then
                ' InsertListMember also hides the list and returns focus to rchTextBox, so nothing
                ' more is needed here.
                Call InsertListMember()
            ElseIf e.KeyCode = Keys.Escape Then
                .Visible = False
                rchTextBox.Focus()
            End If
        End With

    End Sub

    Private Sub lstbxHints_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstbxHints.DoubleClick

        ' This inserts the current selection exactly as Enter does in lstbxHints_KeyDown.
        InsertListMember()

    End Sub

    ''' <summary>
    ''' Replaces the typed prefix before the caret with the selected entry by rebuilding all of
    ''' rchTextBox.Text from the part before the prefix, the entry and the part after the caret,
    ''' then puts the caret back at its old offset and hides the list. It takes the prefix length
    ''' from lstbxHints.Tag as ShowListMembers stored it.
    ''' </summary>
    Private Sub InsertListMember()

        Dim lSelectionStart As Integer

        With rchTextBox
            ' The offset is read before .Text is reassigned, because assigning .Text replaces the
            ' whole content and the caret position with it.
            lSelectionStart = .SelectionStart
            ' When the prefix matches no entry, FillListMembers leaves SelectedIndex at -1 and
            ' SelectedItem is Nothing: then nothing is inserted.
            If lstbxHints.SelectedItem Is Nothing Then
            ElseIf lstbxHints.Tag = "" Then
                ' With an empty Tag nothing is removed and the entry goes in at the caret: text
                ' "ab", caret 1 and entry "<b></b>" give "a<b></b>b". Under Option Strict Off a
                ' Tag of Nothing also counts as equal to "".
                .Text = Mid(.Text, 1, lSelectionStart) + lstbxHints.SelectedItem.ToString() + Mid(.Text, lSelectionStart + 1)
            Else
                ' The stored prefix starts at the "<", so cutting Len(Tag) characters before the
                ' caret also removes the "<". Example: text "<ta" with the caret at 3 and
                ' "<table></table>" chosen gives Mid(..., 1, 0) + item + Mid(..., 4), so the whole
                ' text becomes "<table></table>". This relies on the caret not having moved since
                ' ShowListMembers stored the prefix.
                .Text = Mid(.Text, 1, lSelectionStart - Len(lstbxHints.Tag)) + lstbxHints.SelectedItem.ToString() + Mid(.Text, lSelectionStart + 1)
            End If
            ' Refresh redraws the editor right after its whole text has been replaced.
            .Refresh()
            ' The caret goes back to the same numeric offset, not to the end of the inserted
            ' entry: in the "<ta" example it lands at 3, just after "<ta" inside
            ' "<table></table>". Select with length 0 and the SelectionStart that follows both put
            ' it there.
            .Select(lSelectionStart, 0)
            .SelectionStart = lSelectionStart
            .Focus()
        End With

        ' The list is hidden after every call, even when no entry was selected and the text was
        ' left as it was.
        lstbxHints.Visible = False

    End Sub

    ''' <summary>
    ''' Ctrl+Space opens the drop-down the same way btnListMbrs_Click does.
    ''' </summary>
    Private Sub rchTextBox_KeyUp( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles rchTextBox.KeyUp

        ' KeyUp fires after the key has already reached the editor, which is why a space typed by
        ' Ctrl+Space has to be taken out again below.
        If e.Control Then
            If e.KeyCode = Keys.Space Then
                With rchTextBox
                    ' This removes the space the key typed just before the caret, so it is neither
                    ' part of the prefix nor left in the text. It is removed even when ShowListMembers
                    ' then shows no list. Under Mono the key types nothing, and no character goes.
                    If Mid(.Text, .SelectionStart, 1) = " " Then
                        ' Stepping back one place and replacing a one-character selection with ""
                        ' deletes exactly that character. Example: "<ta " with the caret at 4
                        ' becomes "<ta" with the caret at 3.
                        .SelectionStart -= 1
                        .SelectionLength = 1
                        .SelectedText = ""
                    End If

                    Dim ix As Integer, iNewl As Integer
                    Dim prefix As String

                    ' Starting from "" means a caret with no "<" on its line sends an empty
                    ' prefix, and the list opens on its first entry.
                    prefix = ""

                    ' This is the same prefix rule as in btnListMbrs_Click; keep the two copies in step.
                    ix = InStrRev(Mid(.Text, 1, .SelectionStart), "<")
                    iNewl = InStrRev(Mid(.Text, 1, .SelectionStart), vbLf)
                    If ix > iNewl And ix > 0 Then
                        prefix = Mid(.Text, ix, .SelectionStart - ix + 1)
                    End If
                    ' The prefix is built after the space is removed, so it ends at the last
                    ' character really typed; "<ta" from the example above selects
                    ' "<table></table>".
                    ShowListMembers(prefix)

                End With
            End If
        End If

    End Sub
End Class
End Namespace
