' Keeps the schema tree's context menu in step with the current selection each time the menu
' opens. The Opening handler walks the top-level items and sets each edit command's Enabled state.
' It uses the selected node, the node's position among its siblings, SchemaMode and the clipboard
' text field. For the Add submenu it first reduces the kind of schema object stored in the
' selected node's Tag to one integer code, then tests that code once per creation item to set its
' Visible state. The classification and the visibility tests therefore have to be changed
' together. The two fields declared here are read, not written, by this handler.
#Region "Imports"

Option Explicit On

Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.ToolTip
Imports System.Security.Cryptography
Imports SC = System.Collections
Imports IO = System.IO
Imports SD = System.Drawing
Imports SWF = System.Windows.Forms
Imports SX = System.Xml
Imports SXS = System.Xml.Schema
Imports SXX = System.Xml.Xsl
Imports SXP = System.Xml.XPath

#End Region

Namespace RenmeVex
Partial Public Class XMLView
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"
    ''' <summary>
    ''' Gates the whole menu: while False, the handler disables every top-level item that has text,
    ''' without looking at the selection at all.
    ''' </summary>
    Private mbSchemaLoaded As Boolean
    ''' <summary>Text of the schema object last copied or cut.</summary>
    Private msSchemaClipboard As String = ""

    ''' <summary>True when the object can take an annotation: it has none yet.</summary>
    Private Function CanAddAnnotation(ByVal o As SXS.XmlSchemaObject) As Boolean
        ' AndAlso matters here: the cast to XmlSchemaAnnotated runs only after the TypeOf test
        ' passes, so an object that cannot carry an annotation, or Nothing, returns False instead
        ' of throwing.
        Return TypeOf o Is SXS.XmlSchemaAnnotated AndAlso CType(o, SXS.XmlSchemaAnnotated).Annotation Is Nothing
    End Function
#End Region

#Region "Xml Schema Functions"

    ''' <summary>
    ''' Refreshes the schema menu before it is shown. Top-level edit commands get Enabled from the
    ''' selection, the sibling position and SchemaMode. Items under Add get Visible from the kind
    ''' of schema object in the selected node's Tag. The outer Try swallows every exception, so
    ''' opening the menu never fails, but an error part way through leaves later items as they were.
    ''' </summary>
    Private Sub UpdateSchemaMenu(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles menuSchm.Opening

        ' Any exception that escapes the inner handlers lands in the empty Catch at the bottom, so
        ' the menu still opens; items the loop has not reached yet keep the Enabled and Visible
        ' values from the previous opening.
        Try
            With Me.tvSchema

                ' Items are visited by index in menu order and each is handled on its own; iCount
                ' is recomputed for every item even though the selection cannot change during the
                ' loop.
                For n As Integer = 0 To Me.menuSchm.Items.Count - 1
                    'for each top level menu item
                    If (Me.menuSchm.Items(n).Text <> "") Then

                        ' Items whose Text is empty are skipped before this cast; any other item
                        ' with text must be a ToolStripMenuItem, or the cast throws and the outer
                        ' Catch ends the refresh at that item.
                        Dim mnu As ToolStripMenuItem = _
                            CType(Me.menuSchm.Items(n), ToolStripMenuItem)
                        Dim iCount As Integer

                        ' iCount is the number of children of the selected node's parent, the node
                        ' itself included. With no selection, or with a top-level node whose
                        ' Parent is Nothing, the access throws and the Catch sets -1, which fails
                        ' both iCount > 1 tests, so Move Up and Move Down stay disabled. Example:
                        ' the third child of a parent with three children gives iCount 3 and Index
                        ' 2.
                        Try
                            iCount = .SelectedNode.Parent.GetNodeCount(False)
                        Catch ex As Exception
                            iCount = -1
                        End Try

                        ' With a schema loaded, only items whose Text matches a Case below are
                        ' changed, and any other top-level item keeps its current state. Text is
                        ' matched exactly, so renaming a menu item silently detaches it from its
                        ' rule.
                        If mbSchemaLoaded Then

                            'set properties for main menu
                            Select Case mnu.Text
                                Case "Properties"
                                    ' Every edit command requires a selected node and SchemaMode
                                    ' = 1.
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And (SchemaMode = 1)
                                Case "Cut"
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (SchemaMode = 1)
                                Case "Copy"
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (SchemaMode = 1)
                                ' Paste also needs text in msSchemaClipboard, so it stays disabled
                                ' while that string is empty.
                                Case "Paste"
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (SchemaMode = 1) And (msSchemaClipboard.Length > 0)
                                ' The root test is membership in the tree's top-level Nodes
                                ' collection, so every top-level node counts as a root here, not
                                ' only the first one.
                                Case "Delete"
                                    ' Delete is never enabled for the schema root.
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (SchemaMode = 1) And _
                                        Not .Nodes.Contains(.SelectedNode)
                                ' And and AndAlso share one precedence level and group left to
                                ' right, so this reads ((selected And iCount > 1) AndAlso Index >
                                ' 0) And SchemaMode And not-root. The AndAlso skips
                                ' .SelectedNode.Index when there is no selection; the plain And
                                ' operands after it are still evaluated. Example: the first of
                                ' three siblings has iCount 3 and Index 0, so Move Up is disabled.
                                Case "Move Up"
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (iCount > 1) AndAlso _
                                        (.SelectedNode.Index > 0) And _
                                        (SchemaMode = 1) And _
                                        Not .Nodes.Contains(.SelectedNode)
                                ' Same grouping as Move Up. The last sibling has Index iCount - 1
                                ' and is excluded: with three siblings, indexes 0 and 1 can move
                                ' down and index 2 cannot.
                                Case "Move Down"
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (iCount > 1) AndAlso _
                                        (.SelectedNode.Index < (iCount - 1)) And _
                                        (SchemaMode = 1) And _
                                        Not .Nodes.Contains(.SelectedNode)
                                ' Add is enabled on the same terms as Properties. Its dropdown is
                                ' reclassified only while Add is enabled, so with Add disabled the
                                ' subitems keep the visibility they had the last time it was
                                ' computed.
                                Case "Add"
                                    mnu.Enabled = (.SelectedNode IsNot Nothing) And _
                                        (SchemaMode = 1)
                                    If mnu.Enabled Then
                                        Dim sTypeName As String
                                        ' iChildType holds the selected object's kind as a code
                                        ' from 1 to 35. Element, attribute, complex type, simple
                                        ' type and group also get a three-digit refinement, the
                                        ' kind times 100 plus a sub-code, which records what
                                        ' content the object already has. Code 0 means a type name
                                        ' not listed below.
                                        Dim iChildType As Integer = 0
                                        Dim iHasAnyAttribute As Integer = 0
                                        ' bCanAnnotate only drives the Enabled state of the Annotation
                                        ' item. It starts True, which covers the schema node and
                                        ' types not listed below.
                                        Dim bCanAnnotate As Boolean = True
                                        Dim iHasSelector As Integer = 0
                                        ' Any failure inside this Try, including a Tag that is
                                        ' Nothing or not an XmlSchemaObject, takes the Catch and
                                        ' leaves the whole handler.
                                        Try
                                            ' CType on a Nothing Tag yields Nothing without
                                            ' throwing; the failure then comes from GetType on the
                                            ' next line.
                                            Dim oSchemaObj As SXS.XmlSchemaObject = _
                                                CType(Me.tvSchema.SelectedNode.Tag, SXS.XmlSchemaObject)

                                            ' Classification uses the exact runtime type name, so
                                            ' a class derived from one of these schema types does
                                            ' not match its base's Case and falls to Case Else.
                                            sTypeName = oSchemaObj.GetType.ToString
                                            Select Case sTypeName
                                                Case "System.Xml.Schema.XmlSchema"
                                                    iChildType = 1
                                                ' An element with no inline SchemaType stays 2. An
                                                ' inline simple type gives 201 and an inline complex
                                                ' type 202. Code 2 passes the < 3 and < 4 tests that
                                                ' offer new complex and simple types; 201 and 202 do
                                                ' not.
                                                Case "System.Xml.Schema.XmlSchemaElement"
                                                    iChildType = 2
                                                    Dim oElement As SXS.XmlSchemaElement = _
                                                        CType(oSchemaObj, SXS.XmlSchemaElement)
                                                    bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    Dim s As SXS.XmlSchemaSimpleType = Nothing
                                                    Dim c As SXS.XmlSchemaComplexType = Nothing
                                                    ' Each Try works as a type test: CType to the wrong
                                                    ' class throws InvalidCastException, which is
                                                    ' swallowed and leaves the variable Nothing, while a
                                                    ' Nothing SchemaType casts to Nothing. At most one
                                                    ' of s and c ends up set.
                                                    Try
                                                        s = CType(oElement.SchemaType, SXS.XmlSchemaSimpleType)
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        c = CType(oElement.SchemaType, SXS.XmlSchemaComplexType)
                                                    Catch ex As Exception
                                                    End Try
                                                    ' The single-line If with Else If is one statement;
                                                    ' with an inline simple type the result is 201 and
                                                    ' the complex check is not reached.
                                                    If Not s Is Nothing Then iChildType = 201 Else If Not c Is Nothing Then iChildType = 202
                                                ' Both the post-compilation AttributeSchemaType and
                                                ' the inline SchemaType are checked, and either one
                                                ' being set moves the code from 3 to 301.
                                                ' Reassigning s on the second check cannot undo a
                                                ' 301 already set.
                                                Case "System.Xml.Schema.XmlSchemaAttribute"
                                                    iChildType = 3
                                                    Dim a As SXS.XmlSchemaAttribute = _
                                                        CType(oSchemaObj, SXS.XmlSchemaAttribute)
                                                    bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    Dim s As SXS.XmlSchemaSimpleType = Nothing
                                                    Try
                                                        s = a.AttributeSchemaType
                                                    Catch ex As Exception
                                                    End Try
                                                    If Not s Is Nothing Then iChildType = 301
                                                    Try
                                                        s = a.SchemaType
                                                    Catch ex As Exception
                                                    End Try
                                                    If Not s Is Nothing Then iChildType = 301
                                                ' Complex type codes: 401, 402 and 403 for a
                                                ' sequence, choice or all particle. A content model
                                                ' then overrides them with 411 for complex content
                                                ' or 412 for simple content, because that check runs
                                                ' second. With neither, the code stays 4.
                                                Case "System.Xml.Schema.XmlSchemaComplexType"
                                                    iChildType = 4
                                                    Dim c As SXS.XmlSchemaComplexType = _
                                                        CType(oSchemaObj, SXS.XmlSchemaComplexType)
                                                    bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ' AnyAttribute is read before the particle checks,
                                                    ' so iHasAnyAttribute reflects the complex type
                                                    ' whatever its content turns out to be.
                                                    Dim a As SXS.XmlSchemaAnyAttribute = c.AnyAttribute
                                                    If Not a Is Nothing Then iHasAnyAttribute = 1
                                                    Dim ss As SXS.XmlSchemaSequence = Nothing
                                                    Dim ch As SXS.XmlSchemaChoice = Nothing
                                                    Dim sa As SXS.XmlSchemaAll = Nothing
                                                    Try
                                                        ss = CType(c.Particle, SXS.XmlSchemaSequence)
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ch = CType(c.Particle, SXS.XmlSchemaChoice)
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        sa = CType(c.Particle, SXS.XmlSchemaAll)
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Example: a complex type with a sequence particle
                                                    ' becomes 401. That keeps New Attribute, New
                                                    ' AnyAttribute, New SimpleContent and New
                                                    ' ComplexContent visible, but hides New Sequence,
                                                    ' New Choice and New All, which need exactly 4.
                                                    If Not ss Is Nothing Then iChildType = 401 Else If Not ch Is Nothing Then iChildType = 402 Else If Not sa Is Nothing Then iChildType = 403
                                                    Dim ct As SXS.XmlSchemaComplexContent = Nothing
                                                    Dim st As SXS.XmlSchemaSimpleContent = Nothing
                                                    Try
                                                        ct = CType(c.ContentModel, SXS.XmlSchemaComplexContent)
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        st = CType(c.ContentModel, SXS.XmlSchemaSimpleContent)
                                                    Catch ex As Exception
                                                    End Try
                                                    ' Example: complex content gives 411. That still
                                                    ' passes the 400 to 500 range for New Attribute but
                                                    ' fails iChildType < 411, so New SimpleContent and
                                                    ' New ComplexContent are hidden once a content model
                                                    ' exists.
                                                    If Not ct Is Nothing Then iChildType = 411 Else If Not st Is Nothing Then iChildType = 412
                                                ' Simple type codes: 501 for restriction content,
                                                ' 502 for list and 503 for union. With no content
                                                ' the code stays 5, the only value that shows New
                                                ' Restriction for a simple type, New SimpleTypeUnion
                                                ' and New SimpleTypeList.
                                                Case "System.Xml.Schema.XmlSchemaSimpleType"
                                                    iChildType = 5
                                                    Dim s As SXS.XmlSchemaSimpleType = _
                                                        CType(oSchemaObj, SXS.XmlSchemaSimpleType)
                                                    bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    Dim r As SXS.XmlSchemaSimpleTypeRestriction = Nothing
                                                    Try
                                                        r = CType(s.Content, _
                                                            SXS.XmlSchemaSimpleTypeRestriction)
                                                    Catch ex As Exception
                                                    End Try

                                                    Dim un As SXS.XmlSchemaSimpleTypeUnion = Nothing
                                                    Try
                                                        un = CType(s.Content, _
                                                            SXS.XmlSchemaSimpleTypeUnion)
                                                    Catch ex As Exception
                                                    End Try

                                                    Dim l As SXS.XmlSchemaSimpleTypeList = Nothing
                                                    Try
                                                        l = CType(s.Content, _
                                                            SXS.XmlSchemaSimpleTypeList)
                                                    Catch ex As Exception
                                                    End Try
                                                    If Not r Is Nothing Then iChildType = 501 Else If Not l Is Nothing Then iChildType = 502 Else If Not un Is Nothing Then iChildType = 503
                                                ' Group codes mirror the complex type's: 601 to 603
                                                ' for a sequence, choice or all particle. Only a
                                                ' bare 6 offers New Sequence, New Choice and New
                                                ' All, so a group that already has a particle gets
                                                ' none of them.
                                                Case "System.Xml.Schema.XmlSchemaGroup"
                                                    iChildType = 6
                                                    Dim g As SXS.XmlSchemaGroup = _
                                                        CType(oSchemaObj, SXS.XmlSchemaGroup)
                                                    bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    Dim ss As SXS.XmlSchemaSequence = Nothing
                                                    Dim ch As SXS.XmlSchemaChoice = Nothing
                                                    Dim sa As SXS.XmlSchemaAll = Nothing
                                                    Try
                                                        ss = CType(g.Particle, SXS.XmlSchemaSequence)
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        ch = CType(g.Particle, SXS.XmlSchemaChoice)
                                                    Catch ex As Exception
                                                    End Try
                                                    Try
                                                        sa = CType(g.Particle, SXS.XmlSchemaAll)
                                                    Catch ex As Exception
                                                    End Try
                                                    If Not ss Is Nothing Then iChildType = 601 Else If Not ch Is Nothing Then iChildType = 602 Else If Not sa Is Nothing Then iChildType = 603

                                                ' Attribute groups get no refinement; only
                                                ' iHasAnyAttribute is recorded. Code 7 shows New
                                                ' Attribute and, while no AnyAttribute exists, New
                                                ' AnyAttribute.
                                                Case "System.Xml.Schema.XmlSchemaAttributeGroup"
                                                    iChildType = 7
                                                    Dim g As SXS.XmlSchemaAttributeGroup = _
                                                        CType(oSchemaObj, SXS.XmlSchemaAttributeGroup)
                                                    Dim a As SXS.XmlSchemaAnyAttribute = g.AnyAttribute
                                                    If Not a Is Nothing Then iHasAnyAttribute = 1
                                                    bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                ' The remaining kinds are matched by an If chain.
                                                ' Any type name containing Facet takes code 8 first,
                                                ' so all facet classes share one code. A name
                                                ' matched by nothing leaves iChildType 0 and
                                                ' bCanAnnotate True; 0 still satisfies the < 3 and <
                                                ' 4 tests, so New ComplexType and New SimpleType
                                                ' show for it.
                                                Case Else
                                                    If InStr(sTypeName, "Facet") > 0 Then
                                                        iChildType = 8
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSequence" Then
                                                        ' Sequence 9, choice 10 and all 11 form the 8 < code
                                                        ' < 12 range used by New Element; of the three, only
                                                        ' 9 and 10 show New Any and Group Reference.
                                                        iChildType = 9
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaChoice" Then
                                                        iChildType = 10
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaAll" Then
                                                        iChildType = 11
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSimpleTypeRestriction" Then
                                                        ' Codes 12 to 14 (restriction, union, list) fall in
                                                        ' the 11 < code < 15 range that shows New
                                                        ' SimpleType; 12 also shows New Facet.
                                                        iChildType = 12
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSimpleTypeUnion" Then
                                                        iChildType = 13
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSimpleTypeList" Then
                                                        iChildType = 14
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaAnnotation" Then
                                                        ' An annotation cannot take another annotation, so
                                                        ' the Annotation item is disabled for it.
                                                        iChildType = 15
                                                        bCanAnnotate = False
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaDocumentation" Then
                                                        ' Documentation and AppInfo keep the default bCanAnnotate
                                                        ' of True, so Annotation stays enabled for them.
                                                        iChildType = 16
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaAppInfo" Then
                                                        iChildType = 17
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaAny" Then
                                                        ' Any (18) and AnyAttribute (19) get codes, but no
                                                        ' visibility test below accepts either one. Every
                                                        ' Add item whose Visible is set is therefore hidden
                                                        ' for them.
                                                        iChildType = 18
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaAnyAttribute" Then
                                                        iChildType = 19
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSimpleContent" Then
                                                        ' Simple content (20) and complex content (21) are
                                                        ' the codes that show New Restriction besides a bare
                                                        ' simple type, and the only ones that show New
                                                        ' Extension.
                                                        iChildType = 20
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaComplexContent" Then
                                                        iChildType = 21
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSimpleContentExtension" Then
                                                        ' Content extensions and restrictions, 22 to 25,
                                                        ' take New Attribute, New AnyAttribute and
                                                        ' AttributeGroup Reference. Codes 23 and 25 also
                                                        ' take Group Reference, and 24 alone also takes New
                                                        ' SimpleType and New Facet.
                                                        iChildType = 22
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaComplexContentExtension" Then
                                                        iChildType = 23
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaSimpleContentRestriction" Then
                                                        iChildType = 24
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaComplexContentRestriction" Then
                                                        iChildType = 25
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaGroupRef" Then
                                                        ' Group and attribute group references (26, 27),
                                                        ' like the XPath, import, include and notation codes
                                                        ' (31 to 34), pass no visibility test below; only
                                                        ' Annotation's Enabled state varies for them.
                                                        iChildType = 26
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaAttributeGroupRef" Then
                                                        iChildType = 27
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaUnique" Then
                                                        ' Unique, key and keyref (28 to 30) share the same
                                                        ' two items: New Field always, and Selector only
                                                        ' while no Selector exists.
                                                        iChildType = 28
                                                        Dim u As SXS.XmlSchemaUnique = _
                                                            CType(oSchemaObj, SXS.XmlSchemaUnique)
                                                        Dim s As SXS.XmlSchemaXPath = u.Selector
                                                        If Not s Is Nothing Then iHasSelector = 1
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaKey" Then
                                                        iChildType = 29
                                                        Dim u As SXS.XmlSchemaKey = _
                                                            CType(oSchemaObj, SXS.XmlSchemaKey)
                                                        Dim s As SXS.XmlSchemaXPath = u.Selector
                                                        If Not s Is Nothing Then iHasSelector = 1
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaKeyref" Then
                                                        iChildType = 30
                                                        Dim u As SXS.XmlSchemaKeyref = _
                                                            CType(oSchemaObj, SXS.XmlSchemaKeyref)
                                                        Dim s As SXS.XmlSchemaXPath = u.Selector
                                                        If Not s Is Nothing Then iHasSelector = 1
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaXPath" Then
                                                        iChildType = 31
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaImport" Then
                                                        iChildType = 32
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaInclude" Then
                                                        iChildType = 33
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaNotation" Then
                                                        iChildType = 34
                                                        bCanAnnotate = CanAddAnnotation(oSchemaObj)
                                                    ElseIf sTypeName = "System.Xml.Schema.XmlSchemaRedefine" Then
                                                        ' Code 35 is accepted together with 1 by New
                                                        ' ComplexType, New SimpleType, New Group and New
                                                        ' AttributeGroup, while Import, Include, Notation
                                                        ' and Redefine itself accept 1 alone.
                                                        iChildType = 35
                                                        ' Redefine sets True directly instead of asking
                                                        ' CanAddAnnotation.
                                                        bCanAnnotate = True
                                                    End If
                                            End Select
                                        Catch ex As Exception
                                            ' Leaving here skips not only the Add subitems but
                                            ' also every top-level item after Add in menu order,
                                            ' and those keep their previous Enabled state.
                                            Exit Sub
                                        End Try
                                        ' The loop variable's type casts every dropdown entry to
                                        ' ToolStripMenuItem; an entry of another kind throws, and
                                        ' the outer Catch ends the refresh.
                                        For Each mInner As ToolStripMenuItem In mnu.DropDownItems
                                            Select Case mInner.Text
                                                ' Shown for the schema itself (1) and for sequence,
                                                ' choice and all (9 to 11); a complex type or group,
                                                ' refined or not, does not offer it directly.
                                                Case "New Element"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 1 Or (iChildType > 8 And iChildType < 12))
                                                ' The 400 < code < 500 range covers every refined
                                                ' complex type code (401 to 403, 411, 412), so an
                                                ' attribute can be added to a complex type whatever
                                                ' its content.
                                                Case "New Attribute"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 1 Or iChildType = 4 Or _
                                                        (iChildType > 400 And iChildType < 500) Or _
                                                        iChildType = 7 Or _
                                                        iChildType = 22 Or _
                                                        iChildType = 23 Or _
                                                        iChildType = 24 Or _
                                                        iChildType = 25)
                                                ' iChildType < 3 covers 0, 1 and 2: an unrecognised
                                                ' type, the schema and an element with no inline
                                                ' type. An element that already has an inline type
                                                ' (201, 202) fails it.
                                                Case "New ComplexType"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType < 3 Or iChildType = 35)
                                                ' Example: an attribute with no type is 3 and passes
                                                ' < 4, but once typed it is 301 and the item is
                                                ' hidden.
                                                Case "New SimpleType"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType < 4 Or _
                                                        (iChildType > 11 And iChildType < 15) Or _
                                                        iChildType = 24 Or _
                                                        iChildType = 35)
                                                Case "New Group"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 1 Or _
                                                        iChildType = 35)
                                                Case "New AttributeGroup"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 1 Or _
                                                        iChildType = 35)
                                                ' And binds tighter than Or, so this reads (selected
                                                ' And code = 12) Or code = 24. For simple content
                                                ' restriction (24) the item is shown without the
                                                ' selection operand being part of the result.
                                                Case "New Facet"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        iChildType = 12 Or _
                                                        iChildType = 24
                                                ' Shown only under a sequence (9) or a choice (10);
                                                ' all (11) and complex types do not offer it.
                                                Case "New Any"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 9 Or iChildType = 10)
                                                Case "New AnyAttribute"
                                                    ' iHasAnyAttribute is 1 when the complex type or
                                                    ' attribute group already has an AnyAttribute. That
                                                    ' hides this item, so a second one is not offered.
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        iHasAnyAttribute = 0 And _
                                                        (iChildType = 7 Or iChildType = 4 Or _
                                                        (iChildType > 400 And iChildType < 500) Or _
                                                        iChildType = 22 Or _
                                                        iChildType = 23 Or _
                                                        iChildType = 24 Or _
                                                        iChildType = 25)
                                                ' Sequence, Choice and All need the exact codes 4 or
                                                ' 6, so once a complex type or group holds a
                                                ' particle or content model, none of the three is
                                                ' offered again.
                                                Case "New Sequence"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or iChildType = 6)
                                                Case "New Choice"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or iChildType = 6)
                                                Case "New All"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or iChildType = 6)
                                                ' Offered for a simple type only while it has no
                                                ' content (exactly 5), and for simple or complex
                                                ' content (20, 21).
                                                Case "New Restriction"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 5 Or iChildType = 20 Or iChildType = 21)
                                                Case "New SimpleTypeUnion"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                            (iChildType = 5)
                                                Case "New SimpleTypeList"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                            (iChildType = 5)
                                                ' The upper bound 411 excludes 411 and 412, so these
                                                ' two show for a complex type with no content model,
                                                ' with or without a particle.
                                                Case "New SimpleContent"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or _
                                                        (iChildType > 400 And iChildType < 411))
                                                Case "New ComplexContent"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or _
                                                        (iChildType > 400 And iChildType < 411))
                                                Case "New Extension"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 20 Or iChildType = 21)
                                                Case "Group Reference"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or iChildType = 9 Or _
                                                        iChildType = 10 Or iChildType = 23 Or iChildType = 25)
                                                Case "AttributeGroup Reference"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 4 Or iChildType = 22 Or _
                                                        iChildType = 23 Or iChildType = 24 Or _
                                                        iChildType = 25)
                                                Case "Import"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        iChildType = 1
                                                Case "Include"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        iChildType = 1
                                                Case "Notation"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        iChildType = 1
                                                ' The identity constraint items hang only on an
                                                ' element with no inline type: code 201 or 202 hides
                                                ' all three.
                                                Case "New Unique"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                         iChildType = 2
                                                Case "New Key"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                         iChildType = 2
                                                Case "New Key Reference"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                         iChildType = 2
                                                Case "New Field"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 28 Or iChildType = 29 Or iChildType = 30)
                                                Case "Selector"
                                                    ' iHasSelector is 1 once the unique, key or
                                                    ' keyref has a Selector, so a second Selector is not
                                                    ' offered. New Field has no such limit.
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        iHasSelector = 0 And _
                                                        (iChildType = 28 Or iChildType = 29 Or iChildType = 30)
                                                Case "Redefine"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 1)
                                                ' Only Enabled is set here, never Visible. The item
                                                ' keeps its visibility and is greyed out when the
                                                ' object already has an annotation, cannot carry
                                                ' one, or is itself an annotation.
                                                Case "Annotation"
                                                    mInner.Enabled = (.SelectedNode IsNot Nothing) And bCanAnnotate
                                                ' Documentation and AppInfo are offered only under
                                                ' an annotation: both require code 15.
                                                Case "Documentation"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 15)
                                                Case "AppInfo"
                                                    mInner.Visible = (.SelectedNode IsNot Nothing) And _
                                                        (iChildType = 15)
                                            End Select
                                        Next
                                    End If
                            End Select
                        Else
                            ' With no schema loaded, every item with text is disabled, Add
                            ' included, so its dropdown is not reclassified on this opening.
                            mnu.Enabled = False
                        End If

                    End If
                Next

            End With

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
End Namespace
