' Builds a Windows Forms tree from an XML Schema object model. ReadXMLSchema turns one
' System.Xml.Schema object into a TreeNode, stores the object in its Tag, picks an icon from
' ImageType, and recurses into the parts the object contains. The object's kind is found by trying
' a cast to each handled schema class, and the first match in the ElseIf chain decides the label,
' the icon and which nested parts are read explicitly. Then, except for a choice, a reflection
' pass walks every property of type XmlSchemaObjectCollection and recurses into each entry, so
' containers such as a schema's Items or an identity constraint's Fields need no per-type code.
' Option Strict Off allows the late-bound Annotation reads on Object values and the implicit
' String conversion of IIf results.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports RenmeVex.Config
Imports RenmeVex.RTFSyntax
Imports System.Reflection
Imports System.Xml.Schema

Namespace RenmeVex
Partial Public Class XMLView

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds the tree node for one schema object under ParentNode, recurses into its nested parts,
    ''' and returns the node it created. When node matches none of the branches (a choice, sequence,
    ''' group ref or XmlSchema root), no node is made and ParentNode itself is returned, so children
    ''' and any relabelling by the caller apply to ParentNode. node must not be Nothing: every cast
    ''' would yield Nothing and node.GetType in the reflection pass would throw. sXPathLabel only
    ''' sets the label of an XPath node.
    ''' </summary>
    Private Function ReadXMLSchema(ByVal node As System.Xml.Schema.XmlSchemaObject, ByVal ParentNode As System.Windows.Forms.TreeNode, Optional ByVal sXPathLabel As String = "") As System.Windows.Forms.TreeNode
        ' Each variable below stays Nothing unless node can be cast to its type. Together they act
        ' as a set of type tests that the ElseIf chain further down reads in a fixed order.
        Dim oAnnotation As System.Xml.Schema.XmlSchemaAnnotation = Nothing
        Dim oAttribute As System.Xml.Schema.XmlSchemaAttribute = Nothing
        Dim oFacet As System.Xml.Schema.XmlSchemaFacet = Nothing
        Dim oDocumentation As System.Xml.Schema.XmlSchemaDocumentation = Nothing
        Dim oAppInfo As System.Xml.Schema.XmlSchemaAppInfo = Nothing
        Dim oElement As System.Xml.Schema.XmlSchemaElement = Nothing
        Dim oSimpleType As System.Xml.Schema.XmlSchemaSimpleType = Nothing
        Dim oComplexType As System.Xml.Schema.XmlSchemaComplexType = Nothing
        Dim oChoice As System.Xml.Schema.XmlSchemaChoice = Nothing
        Dim oGroup As System.Xml.Schema.XmlSchemaGroup = Nothing
        Dim oAttributeGroup As System.Xml.Schema.XmlSchemaAttributeGroup = Nothing
        Dim oAny As System.Xml.Schema.XmlSchemaAny = Nothing
        Dim oAnyAttribute As System.Xml.Schema.XmlSchemaAnyAttribute = Nothing
        Dim oImport As System.Xml.Schema.XmlSchemaImport = Nothing
        Dim oInclude As System.Xml.Schema.XmlSchemaInclude = Nothing
        Dim oUnique As System.Xml.Schema.XmlSchemaUnique = Nothing
        Dim oKey As System.Xml.Schema.XmlSchemaKey = Nothing
        Dim oKeyRef As System.Xml.Schema.XmlSchemaKeyref = Nothing
        Dim oXPath As System.Xml.Schema.XmlSchemaXPath = Nothing
        Dim oNotation As System.Xml.Schema.XmlSchemaNotation = Nothing
        Dim oRedefine As System.Xml.Schema.XmlSchemaRedefine = Nothing
        Try
            ' CType on a reference type throws InvalidCastException when node's runtime type is
            ' neither the target class nor derived from it. The empty Catch then leaves the
            ' variable Nothing, so each Try block is just a type test. XmlSchemaFacet is a base
            ' class, so oFacet matches every concrete facet such as a length or pattern facet.
            oAnnotation = CType(node, System.Xml.Schema.XmlSchemaAnnotation)
        Catch ex As Exception
        End Try
        Try
            oAttribute = CType(node, System.Xml.Schema.XmlSchemaAttribute)
        Catch ex As Exception
        End Try
        Try
            oFacet = CType(node, System.Xml.Schema.XmlSchemaFacet)
        Catch ex As Exception
        End Try
        Try
            oDocumentation = CType(node, System.Xml.Schema.XmlSchemaDocumentation)
        Catch ex As Exception
        End Try
        Try
            oAppInfo = CType(node, System.Xml.Schema.XmlSchemaAppInfo)
        Catch ex As Exception
        End Try
        Try
            oElement = CType(node, System.Xml.Schema.XmlSchemaElement)
        Catch ex As Exception
        End Try
        Try
            oSimpleType = CType(node, System.Xml.Schema.XmlSchemaSimpleType)
        Catch ex As Exception
        End Try
        Try
            oComplexType = CType(node, System.Xml.Schema.XmlSchemaComplexType)
        Catch ex As Exception
        End Try
        Try
            oChoice = CType(node, System.Xml.Schema.XmlSchemaChoice)
        Catch ex As Exception
        End Try
        Try
            oGroup = CType(node, System.Xml.Schema.XmlSchemaGroup)
        Catch ex As Exception
        End Try
        Try
            oAttributeGroup = CType(node, System.Xml.Schema.XmlSchemaAttributeGroup)
        Catch ex As Exception
        End Try
        Try
            oAny = CType(node, System.Xml.Schema.XmlSchemaAny)
        Catch ex As Exception
        End Try
        Try
            oAnyAttribute = CType(node, System.Xml.Schema.XmlSchemaAnyAttribute)
        Catch ex As Exception
        End Try
        Try
            oImport = CType(node, System.Xml.Schema.XmlSchemaImport)
        Catch ex As Exception
        End Try
        Try
            oInclude = CType(node, System.Xml.Schema.XmlSchemaInclude)
        Catch ex As Exception
        End Try
        Try
            oUnique = CType(node, System.Xml.Schema.XmlSchemaUnique)
        Catch ex As Exception
        End Try
        Try
            oKey = CType(node, System.Xml.Schema.XmlSchemaKey)
        Catch ex As Exception
        End Try
        Try
            oKeyRef = CType(node, System.Xml.Schema.XmlSchemaKeyref)
        Catch ex As Exception
        End Try
        Try
            oXPath = CType(node, System.Xml.Schema.XmlSchemaXPath)
        Catch ex As Exception
        End Try
        Try
            oNotation = CType(node, System.Xml.Schema.XmlSchemaNotation)
        Catch ex As Exception
        End Try

        Try
            ' After this last test, a node of a type not listed here, such as an XmlSchema root, a
            ' sequence or a group ref, leaves every variable Nothing. It falls through all
            ' branches to the reflection pass.
            oRedefine = CType(node, System.Xml.Schema.XmlSchemaRedefine)
        Catch ex As Exception

        End Try
        ' Starts as ParentNode so that, when no branch creates a node, the reflection pass and the
        ' returned value both use the parent. This is what lets a sequence's items appear directly
        ' under the node that holds the sequence.
        Dim oTreeNode As System.Windows.Forms.TreeNode = ParentNode
        ' An annotation node gets no explicit children here. Its Documentation and AppInfo entries
        ' sit in its Items collection and are reached by the reflection pass at the end, which
        ' then lands in the Documentation and AppInfo branches below.
        If Not oAnnotation Is Nothing Then
            oTreeNode = New System.Windows.Forms.TreeNode("Annotation")
            oTreeNode.Tag = oAnnotation
            oTreeNode.ImageIndex = ImageType.Annotation
            oTreeNode.SelectedImageIndex = ImageType.Annotation
            ParentNode.Nodes.Add(oTreeNode)
        ElseIf Not oDocumentation Is Nothing Then
            ' Documentation and AppInfo become leaf labels. Their contents are not turned into
            ' child nodes by this function, and the schema object stays reachable through Tag.
            oTreeNode = New System.Windows.Forms.TreeNode("Documentation")
            oTreeNode.Tag = oDocumentation
            oTreeNode.ImageIndex = ImageType.Documentation
            oTreeNode.SelectedImageIndex = ImageType.Documentation
            ParentNode.Nodes.Add(oTreeNode)
        ElseIf Not oAppInfo Is Nothing Then
            oTreeNode = New System.Windows.Forms.TreeNode("AppInfo")
            oTreeNode.Tag = oAppInfo
            oTreeNode.ImageIndex = ImageType.AppInfo
            oTreeNode.SelectedImageIndex = ImageType.AppInfo
            ParentNode.Nodes.Add(oTreeNode)
        ElseIf Not oAttribute Is Nothing Then
            ' QualifiedName.Name is preferred, and Name is the fallback when it is the empty
            ' string. IIf evaluates both property reads whatever the test gives, and under Option
            ' Strict Off its Object result converts to String.
            Dim sName As String = IIf(oAttribute.QualifiedName.Name = "", oAttribute.Name, oAttribute.QualifiedName.Name)

            oTreeNode = New System.Windows.Forms.TreeNode(sName)
            oTreeNode.Tag = oAttribute
            oTreeNode.ImageIndex = ImageType.Attribute
            oTreeNode.SelectedImageIndex = ImageType.Attribute

            ' The node is added to the parent before any children are read, so the nested calls
            ' below can attach to oTreeNode right away.
            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oAttribute.Annotation
            ' The annotation is read before the type parts, so when present it becomes the first
            ' child of the attribute node.
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

            Dim oChildSimpleType As System.Xml.Schema.XmlSchemaSimpleType = Nothing
            Try
                ' AttributeType is declared as Object. If it holds something other than an
                ' XmlSchemaSimpleType, the cast throws and oChildSimpleType stays Nothing, and no
                ' child is added for it.
                oChildSimpleType = CType(oAttribute.AttributeType, System.Xml.Schema.XmlSchemaSimpleType)
            Catch ex As Exception
            End Try
            If Not oChildSimpleType Is Nothing Then
                Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oChildSimpleType, oTreeNode)
                ' The nested call names the node after the simple type. Overwriting Text makes
                ' every embedded type show up as "Simple Type" under its attribute, whatever its
                ' name.
                oNode.Text = "Simple Type"
            End If

            Try
                ' oChildSimpleType is reassigned here, so this second check tests only the value
                ' just read from SchemaType. Both sources can add a "Simple Type" child, each
                ' through its own call.
                oChildSimpleType = CType(oAttribute.SchemaType, System.Xml.Schema.XmlSchemaSimpleType)
            Catch ex As Exception
            End Try
            If Not oChildSimpleType Is Nothing Then
                Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oChildSimpleType, oTreeNode)
                oNode.Text = "Simple Type"
            End If

        ElseIf Not oElement Is Nothing Then
            ' Uses the same label rule as for attributes: QualifiedName.Name when it is not empty,
            ' otherwise Name.
            Dim sName As String = IIf(oElement.QualifiedName.Name = "", oElement.Name, oElement.QualifiedName.Name)

            oTreeNode = New System.Windows.Forms.TreeNode(sName)
            oTreeNode.Tag = oElement
            oTreeNode.ImageIndex = ImageType.Element
            oTreeNode.SelectedImageIndex = ImageType.Element

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oElement.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

            Dim oChildSimpleType As System.Xml.Schema.XmlSchemaSimpleType = Nothing
            Dim oChildComplexType As System.Xml.Schema.XmlSchemaComplexType = Nothing
            Try
                ' SchemaType is one value tried against both type classes. At most one of the two
                ' casts yields an object, and a Nothing SchemaType leaves both variables Nothing,
                ' so no type child is added.
                oChildSimpleType = CType(oElement.SchemaType, System.Xml.Schema.XmlSchemaSimpleType)
            Catch ex As Exception
            End Try
            Try
                oChildComplexType = CType(oElement.SchemaType, System.Xml.Schema.XmlSchemaComplexType)
            Catch ex As Exception
            End Try
            ' The simple type is checked first. The returned node is renamed to "Simple Type" or
            ' "Complex Type", so an element's inline type shows by its kind rather than by its
            ' name, which may be empty.
            If Not oChildSimpleType Is Nothing Then
                Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oChildSimpleType, oTreeNode)
                oNode.Text = "Simple Type"
            ElseIf Not oChildComplexType Is Nothing Then
                Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oChildComplexType, oTreeNode)
                oNode.Text = "Complex Type"
            End If

        ElseIf Not oSimpleType Is Nothing Then
            ' Uses the same label rule as for attributes and elements. Callers that embed the type
            ' rename the returned node afterwards.
            Dim sName As String = IIf(oSimpleType.QualifiedName.Name = "", oSimpleType.Name, oSimpleType.QualifiedName.Name)

            oTreeNode = New System.Windows.Forms.TreeNode(sName)
            oTreeNode.Tag = oSimpleType
            oTreeNode.ImageIndex = ImageType.SimpleType
            oTreeNode.SelectedImageIndex = ImageType.SimpleType

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oSimpleType.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

            ' Content is tried against the three derivations a simple type can use. Each cast that
            ' does not match leaves its variable Nothing, and the ElseIf below picks the first one
            ' set.
            Dim oChildContentRestriction As System.Xml.Schema.XmlSchemaSimpleTypeRestriction = Nothing
            Dim oChildContentUnion As System.Xml.Schema.XmlSchemaSimpleTypeUnion = Nothing
            Dim oChildContentList As System.Xml.Schema.XmlSchemaSimpleTypeList = Nothing

            Try
                oChildContentRestriction = CType(oSimpleType.Content, System.Xml.Schema.XmlSchemaSimpleTypeRestriction)
            Catch ex As Exception
            End Try

            Try
                oChildContentUnion = CType(oSimpleType.Content, System.Xml.Schema.XmlSchemaSimpleTypeUnion)
            Catch ex As Exception
            End Try

            Try
                oChildContentList = CType(oSimpleType.Content, System.Xml.Schema.XmlSchemaSimpleTypeList)
            Catch ex As Exception
            End Try

            If Not oChildContentRestriction Is Nothing Then
                ' The "Restriction" node is added under the simple type node. The restriction's
                ' annotation, facets and inline base type become its children, in that order.
                Dim oRestriction As New System.Windows.Forms.TreeNode("Restriction")
                oRestriction.Tag = oChildContentRestriction
                oRestriction.ImageIndex = ImageType.Restriction
                oRestriction.SelectedImageIndex = ImageType.Restriction
                oTreeNode.Nodes.Add(oRestriction)


                oChildAnnotation = oChildContentRestriction.Annotation
                ' The annotation variable declared for the simple type is reused here for the
                ' restriction's own annotation.
                If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oRestriction)

                Dim oFacetEnum As System.Collections.IEnumerator = oChildContentRestriction.Facets.GetEnumerator
                While oFacetEnum.MoveNext
                    ' Each facet is handed back to this function and lands in the facet branch.
                    ' That branch labels it from its class name and adds the facet's annotation
                    ' under it.
                    oFacet = CType(oFacetEnum.Current, System.Xml.Schema.XmlSchemaFacet)
                    ReadXMLSchema(oFacet, oRestriction)
                End While

                Dim oBaseSimpletype As System.Xml.Schema.XmlSchemaSimpleType = Nothing
                Try
                    ' BaseType is an inline anonymous simple type. When present, it is read
                    ' recursively and shown as "Simple Type" under the restriction node.
                    oBaseSimpletype = oChildContentRestriction.BaseType
                Catch ex As Exception
                End Try
                If Not oBaseSimpletype Is Nothing Then
                    Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oBaseSimpletype, oRestriction)
                    oNode.Text = "Simple Type"
                End If

            ElseIf Not oChildContentUnion Is Nothing Then
                Dim oChildNode As System.Windows.Forms.TreeNode
                ' A union reuses the Restriction icon. Only its label "Union" tells it apart from
                ' a restriction or a list.
                oChildNode = New System.Windows.Forms.TreeNode("Union")
                oChildNode.Tag = oChildContentUnion
                oChildNode.ImageIndex = ImageType.Restriction
                oChildNode.SelectedImageIndex = ImageType.Restriction
                oTreeNode.Nodes.Add(oChildNode)

                oChildAnnotation = oChildContentUnion.Annotation
                If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)

                Dim oIterator As System.Collections.IEnumerator = oChildContentUnion.BaseTypes.GetEnumerator
                While oIterator.MoveNext
                    Dim oChildSimpleType As System.Xml.Schema.XmlSchemaSimpleType = Nothing
                    Dim oObject As Object = oIterator.Current
                    Try
                        ' Entries of BaseTypes that are not XmlSchemaSimpleType fail the cast and
                        ' are skipped. Each one that matches gets its own "Simple Type" child
                        ' under the Union node.
                        oChildSimpleType = CType(oObject, System.Xml.Schema.XmlSchemaSimpleType)
                    Catch ex As Exception
                    End Try

                    If Not oChildSimpleType Is Nothing Then
                        Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oChildSimpleType, oChildNode)
                        oNode.Text = "Simple Type"
                    End If
                End While

            ElseIf Not oChildContentList Is Nothing Then
                Dim oChildNode As System.Windows.Forms.TreeNode

                ' A list also reuses the Restriction icon. Its annotation and inline item type
                ' become children of the List node.
                oChildNode = New System.Windows.Forms.TreeNode("List")
                oChildNode.Tag = oChildContentList
                oChildNode.ImageIndex = ImageType.Restriction
                oChildNode.SelectedImageIndex = ImageType.Restriction
                oTreeNode.Nodes.Add(oChildNode)

                oChildAnnotation = oChildContentList.Annotation
                If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)

                Dim oItemType As System.Xml.Schema.XmlSchemaSimpleType = Nothing
                Try
                    ' ItemType holds only an inline item type. When it is Nothing, the List node
                    ' gets no type child.
                    oItemType = oChildContentList.ItemType
                Catch ex As Exception
                End Try

                If Not oItemType Is Nothing Then
                    Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oItemType, oChildNode)
                    oNode.Text = "Simple Type"
                End If
            End If

        ElseIf Not oComplexType Is Nothing Then
            ' Uses Name directly, without the QualifiedName fallback. For an anonymous complex
            ' type, the label is whatever Name holds, and an element embedding it renames the node
            ' to "Complex Type".
            oTreeNode = New System.Windows.Forms.TreeNode(oComplexType.Name)
            oTreeNode.Tag = oComplexType
            oTreeNode.ImageIndex = ImageType.ComplexType
            oTreeNode.SelectedImageIndex = ImageType.ComplexType

            ParentNode.Nodes.Add(oTreeNode)

            ' Runs before the group-ref loop, so the nodes it adds come first under the complex
            ' type node.
            ReadXMLSchemaAttributeList(oComplexType, oTreeNode)

            ' This loop handles only attribute group refs. The plain attributes in the same
            ' Attributes collection are reached by the reflection pass at the end, because
            ' Attributes is an XmlSchemaObjectCollection property of node. A group ref matches
            ' none of this function's branches, so this loop is what gives it a node.
            Dim oAttributeEnum As System.Collections.IEnumerator = oComplexType.Attributes.GetEnumerator
            While oAttributeEnum.MoveNext
                Dim oAttributeObject As Object = oAttributeEnum.Current
                ' The test is done on the runtime type's full name. For example,
                ' "System.Xml.Schema.XmlSchemaAttributeGroupRef" contains the search text, so
                ' InStr returns a position above zero. CompareMethod.Binary makes the match
                ' case-sensitive.
                If InStr(oAttributeObject.GetType.ToString, "XmlSchemaAttributeGroupRef", CompareMethod.Binary) > 0 Then
                    Dim oChildNode As New System.Windows.Forms.TreeNode("AttributeGroupRef")
                    oChildNode.Tag = oAttributeObject
                    oChildNode.ImageIndex = ImageType.Documentation
                    oChildNode.SelectedImageIndex = ImageType.Documentation
                    oTreeNode.Nodes.Add(oChildNode)

                    ' oAttributeObject is typed Object, so reading Annotation is a late-bound
                    ' call, which Option Strict Off allows.
                    Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oAttributeObject.Annotation
                    If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)

                End If
            End While

            Dim oChildSimpleContent As System.Xml.Schema.XmlSchemaSimpleContent = Nothing
            Dim oChildComplexContent As System.Xml.Schema.XmlSchemaComplexContent = Nothing

            ' ContentModel is tried as simple and as complex content. When it is Nothing or of
            ' another kind, both stay Nothing and no content node is added.
            Try
                oChildSimpleContent = CType(oComplexType.ContentModel, System.Xml.Schema.XmlSchemaSimpleContent)
            Catch ex As Exception
            End Try
            Try
                oChildComplexContent = CType(oComplexType.ContentModel, System.Xml.Schema.XmlSchemaComplexContent)
            Catch ex As Exception
            End Try

            If Not oChildSimpleContent Is Nothing Then
                ' The content node sits under the complex type node. Its annotation comes first,
                ' then one extension or restriction node.
                Dim oSimpleContent As New System.Windows.Forms.TreeNode("SimpleContent")
                oSimpleContent.Tag = oChildSimpleContent
                oSimpleContent.ImageIndex = ImageType.Content
                oSimpleContent.SelectedImageIndex = ImageType.Content
                oTreeNode.Nodes.Add(oSimpleContent)

                Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oChildSimpleContent.Annotation
                If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oSimpleContent)

                Dim oContentSimpleExtension As System.Xml.Schema.XmlSchemaSimpleContentExtension = Nothing
                Dim oContentSimpleRestriction As System.Xml.Schema.XmlSchemaSimpleContentRestriction = Nothing

                Try
                    ' Content is tried as an extension and as a restriction. The ElseIf below
                    ' handles whichever of the two the cast produced.
                    oContentSimpleExtension = CType(oChildSimpleContent.Content, System.Xml.Schema.XmlSchemaSimpleContentExtension)
                Catch ex As Exception
                End Try
                Try
                    oContentSimpleRestriction = CType(oChildSimpleContent.Content, System.Xml.Schema.XmlSchemaSimpleContentRestriction)
                Catch ex As Exception
                End Try
                If Not oContentSimpleExtension Is Nothing Then
                    Dim oSimpleContentExtension As New System.Windows.Forms.TreeNode("SimpleContentExtension")
                    oSimpleContentExtension.Tag = oContentSimpleExtension
                    oSimpleContentExtension.ImageIndex = ImageType.Restriction
                    oSimpleContentExtension.SelectedImageIndex = ImageType.Restriction
                    oSimpleContent.Nodes.Add(oSimpleContentExtension)

                    ' Runs before the attribute loop, so its nodes come before the attributes
                    ' under the extension node.
                    ReadXMLSchemaAttributeList(oContentSimpleExtension, oSimpleContentExtension)

                    ' Unlike the complex-type loop, this loop reads plain attributes explicitly in
                    ' the Else branch. The reflection pass looks only at node's own properties, so
                    ' it never reaches collections held by the content model.
                    Dim oAttributeEnumSE As System.Collections.IEnumerator = oContentSimpleExtension.Attributes.GetEnumerator
                    While oAttributeEnumSE.MoveNext
                        Dim oAttributeObject As Object = oAttributeEnumSE.Current
                        If InStr(oAttributeObject.GetType.ToString, "XmlSchemaAttributeGroupRef", CompareMethod.Binary) > 0 Then
                            Dim oChildNode As New System.Windows.Forms.TreeNode("AttributeGroupRef")
                            oChildNode.Tag = oAttributeObject
                            oChildNode.ImageIndex = ImageType.Documentation
                            oChildNode.SelectedImageIndex = ImageType.Documentation
                            oSimpleContentExtension.Nodes.Add(oChildNode)

                            oChildAnnotation = oAttributeObject.Annotation
                            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)
                        Else
                            ' Plain attributes go through the attribute branch and get their own
                            ' nodes under the extension node.
                            ReadXMLSchema(oAttributeObject, oSimpleContentExtension)
                        End If
                    End While

                ElseIf Not oContentSimpleRestriction Is Nothing Then
                    Dim oSimpleContentRestriction As New System.Windows.Forms.TreeNode("SimpleContentRestriction")
                    oSimpleContentRestriction.Tag = oContentSimpleRestriction
                    oSimpleContentRestriction.ImageIndex = ImageType.Restriction
                    oSimpleContentRestriction.SelectedImageIndex = ImageType.Restriction
                    ' The restriction node's children are added in this order: nodes from
                    ' ReadXMLSchemaAttributeList, then facets, then attributes and group refs,
                    ' then the inline base type.
                    oSimpleContent.Nodes.Add(oSimpleContentRestriction)

                    ReadXMLSchemaAttributeList(oContentSimpleRestriction, oSimpleContentRestriction)

                    Dim oFacetEnum As System.Collections.IEnumerator = oContentSimpleRestriction.Facets.GetEnumerator
                    While oFacetEnum.MoveNext
                        ' Each facet is passed back through this function. For example, a
                        ' MaxLength facet shows as "MaxLengthFacet" under the restriction.
                        oFacet = CType(oFacetEnum.Current, System.Xml.Schema.XmlSchemaFacet)
                        ReadXMLSchema(oFacet, oSimpleContentRestriction)
                    End While

                    ' Attributes are walked the same way as for the extension: group refs get an
                    ' "AttributeGroupRef" node, and everything else goes through this function.
                    Dim oAttributeEnumRestriction As System.Collections.IEnumerator = oContentSimpleRestriction.Attributes.GetEnumerator

                    While oAttributeEnumRestriction.MoveNext
                        Dim oAttributeObject As Object = oAttributeEnumRestriction.Current
                        If InStr(oAttributeObject.GetType.ToString, "XmlSchemaAttributeGroupRef", CompareMethod.Binary) > 0 Then
                            Dim oChildNode As New System.Windows.Forms.TreeNode("AttributeGroupRef")
                            oChildNode.Tag = oAttributeObject
                            oChildNode.ImageIndex = ImageType.Documentation
                            oChildNode.SelectedImageIndex = ImageType.Documentation
                            oSimpleContentRestriction.Nodes.Add(oChildNode)

                            oChildAnnotation = oAttributeObject.Annotation
                            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)
                        Else
                            ReadXMLSchema(oAttributeObject, oSimpleContentRestriction)
                        End If
                    End While

                    Dim oBaseSimpletype As System.Xml.Schema.XmlSchemaSimpleType = Nothing
                    Try
                        ' BaseType is an inline simple type. When present, it appears as a "Simple
                        ' Type" node after the facets and attributes.
                        oBaseSimpletype = oContentSimpleRestriction.BaseType
                    Catch ex As Exception
                    End Try
                    If Not oBaseSimpletype Is Nothing Then
                        Dim oNode As System.Windows.Forms.TreeNode = ReadXMLSchema(oBaseSimpletype, oSimpleContentRestriction)
                        oNode.Text = "Simple Type"
                    End If

                End If

            ElseIf Not oChildComplexContent Is Nothing Then
                Dim oComplexContent As New System.Windows.Forms.TreeNode("ComplexContent")
                oComplexContent.Tag = oChildComplexContent
                ' Complex content uses the same Content icon as simple content. Only the label
                ' tells the two apart.
                oComplexContent.ImageIndex = ImageType.Content

                oComplexContent.SelectedImageIndex = ImageType.Content
                oTreeNode.Nodes.Add(oComplexContent)

                Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oChildComplexContent.Annotation
                If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oComplexContent)

                Dim oContentComplexExtension As System.Xml.Schema.XmlSchemaComplexContentExtension = Nothing
                Dim oContentComplexRestriction As System.Xml.Schema.XmlSchemaComplexContentRestriction = Nothing

                Try
                    ' As with simple content, Content is tried as an extension and as a
                    ' restriction, and the ElseIf below picks the one that matched.
                    oContentComplexExtension = CType(oChildComplexContent.Content, System.Xml.Schema.XmlSchemaComplexContentExtension)
                Catch ex As Exception
                End Try
                Try
                    oContentComplexRestriction = CType(oChildComplexContent.Content, System.Xml.Schema.XmlSchemaComplexContentRestriction)
                Catch ex As Exception
                End Try

                If Not oContentComplexExtension Is Nothing Then

                    ' The enumerator is taken before the node is built. Iteration does not start
                    ' until the While below, after ReadXMLSchemaAttributeList has run.
                    Dim oAttributeEnumCC As System.Collections.IEnumerator = oContentComplexExtension.Attributes.GetEnumerator

                    Dim oComplexContentExtension As New System.Windows.Forms.TreeNode("ComplexContentExtension")
                    oComplexContentExtension.Tag = oContentComplexExtension
                    oComplexContentExtension.ImageIndex = ImageType.Restriction
                    oComplexContentExtension.SelectedImageIndex = ImageType.Restriction
                    oComplexContent.Nodes.Add(oComplexContentExtension)

                    ReadXMLSchemaAttributeList(oContentComplexExtension, oComplexContentExtension)

                    While oAttributeEnumCC.MoveNext
                        Dim oAttributeObject As Object = oAttributeEnumCC.Current
                        If InStr(oAttributeObject.GetType.ToString, "XmlSchemaAttributeGroupRef", CompareMethod.Binary) > 0 Then
                            Dim oChildNode As New System.Windows.Forms.TreeNode("AttributeGroupRef")
                            oChildNode.Tag = oAttributeObject
                            oChildNode.ImageIndex = ImageType.Documentation
                            oChildNode.SelectedImageIndex = ImageType.Documentation
                            oComplexContentExtension.Nodes.Add(oChildNode)

                            oChildAnnotation = oAttributeObject.Annotation
                            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)
                        Else
                            ' Plain attributes of the extension are read here, since the
                            ' reflection pass on node does not reach the content model's
                            ' collections.
                            ReadXMLSchema(oAttributeObject, oComplexContentExtension)
                        End If
                    End While

                ElseIf Not oContentComplexRestriction Is Nothing Then

                    ' This mirrors the extension case: the enumerator is obtained first, and the
                    ' attributes are walked after ReadXMLSchemaAttributeList.
                    Dim oAttributeEnumCC As System.Collections.IEnumerator = oContentComplexRestriction.Attributes.GetEnumerator

                    Dim oComplexContentRestriction As New System.Windows.Forms.TreeNode("ComplexContentRestriction")
                    oComplexContentRestriction.Tag = oContentComplexRestriction
                    oComplexContentRestriction.ImageIndex = ImageType.Restriction
                    oComplexContentRestriction.SelectedImageIndex = ImageType.Restriction
                    oComplexContent.Nodes.Add(oComplexContentRestriction)

                    ReadXMLSchemaAttributeList(oContentComplexRestriction, oComplexContentRestriction)

                    While oAttributeEnumCC.MoveNext
                        Dim oAttributeObject As Object = oAttributeEnumCC.Current
                        If InStr(oAttributeObject.GetType.ToString, "XmlSchemaAttributeGroupRef", CompareMethod.Binary) > 0 Then
                            Dim oChildNode As New System.Windows.Forms.TreeNode("AttributeGroupRef")
                            oChildNode.Tag = oAttributeObject
                            oChildNode.ImageIndex = ImageType.Documentation
                            oChildNode.SelectedImageIndex = ImageType.Documentation
                            oComplexContentRestriction.Nodes.Add(oChildNode)

                            oChildAnnotation = oAttributeObject.Annotation
                            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oChildNode)
                        Else
                            ' Non-group-ref attributes of the restriction get their own nodes
                            ' under the restriction node.
                            ReadXMLSchema(oAttributeObject, oComplexContentRestriction)
                        End If
                    End While

                End If
            End If

        ElseIf Not oFacet Is Nothing Then
            ' The label comes from the facet's class name. For example,
            ' "System.Xml.Schema.XmlSchemaPatternFacet" loses "System.Xml.Schema." to give
            ' "XmlSchemaPatternFacet", then loses "XmlSchema" to give "PatternFacet".
            oTreeNode = New System.Windows.Forms.TreeNode(Replace(Replace(oFacet.GetType.ToString, "System.Xml.Schema.", ""), "XmlSchema", ""))
            oTreeNode.Tag = oFacet
            oTreeNode.ImageIndex = ImageType.Content
            oTreeNode.SelectedImageIndex = ImageType.Content

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oFacet.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oChoice Is Nothing Then
            ' A choice gets no node of its own. oTreeNode is still ParentNode here, so the
            ' choice's annotation and items are attached to the parent and ParentNode is returned.
            ' Its Items are read here, so the reflection pass below is not run for it.
            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oChoice.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

            Dim oIterator As System.Collections.IEnumerator
            ' Each item, such as an element, a nested choice or a sequence, is passed back to this
            ' function with the parent as its target. The tree therefore shows the alternatives as
            ' direct children of that parent.
            oIterator = oChoice.Items.GetEnumerator

            While oIterator.MoveNext
                Dim oElementX As Object = oIterator.Current
                ReadXMLSchema(oElementX, oTreeNode)
            End While
            ' The early return is needed because Items is also an XmlSchemaObjectCollection
            ' property of the choice. Falling through would make the reflection pass add every
            ' item a second time.
            Return oTreeNode

        ElseIf Not oGroup Is Nothing Then
            ' Only a named group definition gets here. A group ref has no branch of its own and
            ' falls through to the reflection pass with ParentNode.
            oTreeNode = New System.Windows.Forms.TreeNode(oGroup.Name)
            oTreeNode.Tag = oGroup
            oTreeNode.ImageIndex = ImageType.Group
            oTreeNode.SelectedImageIndex = ImageType.Group

            ParentNode.Nodes.Add(oTreeNode)

            ' ReadXMLSchemaAttributeList receives the group and its new node. The group's
            ' annotation is not read in this branch.
            ReadXMLSchemaAttributeList(oGroup, oTreeNode)

        ElseIf Not oAttributeGroup Is Nothing Then

            ' Only the annotation and AnyAttribute are read explicitly here. The group's
            ' Attributes collection is reached by the reflection pass and attaches under this
            ' node.
            oTreeNode = New System.Windows.Forms.TreeNode(oAttributeGroup.Name)
            oTreeNode.Tag = oAttributeGroup
            oTreeNode.ImageIndex = ImageType.Group
            oTreeNode.SelectedImageIndex = ImageType.Group

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oAttributeGroup.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

            Dim oChildAnyAttribute As XmlSchemaAnyAttribute = oAttributeGroup.AnyAttribute
            ' AnyAttribute is a single object rather than a collection, so the reflection pass
            ' would not find it, and it has to be read explicitly.
            If Not oChildAnyAttribute Is Nothing Then ReadXMLSchema(oChildAnyAttribute, oTreeNode)

        ElseIf Not oAny Is Nothing Then

            ' Any and AnyAttribute share the Function icon and get fixed labels, since neither has
            ' a name.
            oTreeNode = New System.Windows.Forms.TreeNode("Any")
            oTreeNode.Tag = oAny
            oTreeNode.ImageIndex = ImageType.Function
            oTreeNode.SelectedImageIndex = ImageType.Function

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oAny.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oAnyAttribute Is Nothing Then

            oTreeNode = New System.Windows.Forms.TreeNode("AnyAttribute")
            oTreeNode.Tag = oAnyAttribute
            oTreeNode.ImageIndex = ImageType.Function
            oTreeNode.SelectedImageIndex = ImageType.Function

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oAnyAttribute.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oImport Is Nothing Then

            ' Import and Include show a fixed label and the AppInfo icon. The schema object, with
            ' its location and namespace, is available only through Tag.
            oTreeNode = New System.Windows.Forms.TreeNode("Import")
            oTreeNode.Tag = oImport
            oTreeNode.ImageIndex = ImageType.AppInfo
            oTreeNode.SelectedImageIndex = ImageType.AppInfo

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oImport.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oInclude Is Nothing Then

            oTreeNode = New System.Windows.Forms.TreeNode("Include")
            oTreeNode.Tag = oInclude
            oTreeNode.ImageIndex = ImageType.AppInfo
            oTreeNode.SelectedImageIndex = ImageType.AppInfo

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oInclude.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oUnique Is Nothing Then

            ' Unique, Key and KeyRef use the constraint's name as the label. Their Selector is
            ' read explicitly and labelled "Selector".
            oTreeNode = New System.Windows.Forms.TreeNode(oUnique.Name)
            oTreeNode.Tag = oUnique
            oTreeNode.ImageIndex = ImageType.AppInfo
            oTreeNode.SelectedImageIndex = ImageType.AppInfo

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildSelector As System.Xml.Schema.XmlSchemaXPath = oUnique.Selector
            ' Passing "Selector" is the only way the XPath branch gets a label other than "Field".
            ' The constraint's Fields collection is reached by the reflection pass without a
            ' label, so those entries show as "Field".
            If Not oChildSelector Is Nothing Then ReadXMLSchema(oChildSelector, oTreeNode, "Selector")

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oUnique.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oKey Is Nothing Then

            ' A key is handled like Unique: its Selector is labelled "Selector", then its
            ' annotation is read. Its fields come from the reflection pass.
            oTreeNode = New System.Windows.Forms.TreeNode(oKey.Name)
            oTreeNode.Tag = oKey
            oTreeNode.ImageIndex = ImageType.AppInfo
            oTreeNode.SelectedImageIndex = ImageType.AppInfo

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildSelector As System.Xml.Schema.XmlSchemaXPath = oKey.Selector
            If Not oChildSelector Is Nothing Then ReadXMLSchema(oChildSelector, oTreeNode, "Selector")

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oKey.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oKeyRef Is Nothing Then

            ' A KeyRef is handled the same way. Its referenced key is not shown as a child node.
            oTreeNode = New System.Windows.Forms.TreeNode(oKeyRef.Name)
            oTreeNode.Tag = oKeyRef
            oTreeNode.ImageIndex = ImageType.AppInfo
            oTreeNode.SelectedImageIndex = ImageType.AppInfo

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildSelector As System.Xml.Schema.XmlSchemaXPath = oKeyRef.Selector
            If Not oChildSelector Is Nothing Then ReadXMLSchema(oChildSelector, oTreeNode, "Selector")

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oKeyRef.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oXPath Is Nothing Then


            ' sXPathLabel is empty except when a key, unique or keyref passes "Selector"; IIf
            ' evaluates both arguments and returns Object, converted to String under Option Strict
            ' Off.
            oTreeNode = New System.Windows.Forms.TreeNode(IIf(sXPathLabel = "", "Field", sXPathLabel))
            ' The XPath node is a leaf apart from its annotation. The expression text stays on the
            ' schema object held in Tag.
            oTreeNode.Tag = oXPath
            oTreeNode.ImageIndex = ImageType.Function
            oTreeNode.SelectedImageIndex = ImageType.Function

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oXPath.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oNotation Is Nothing Then

            ' A notation shows by its name with the Annotation icon, and only its annotation is
            ' read as a child.
            oTreeNode = New System.Windows.Forms.TreeNode(oNotation.Name)
            oTreeNode.Tag = oNotation
            oTreeNode.ImageIndex = ImageType.Annotation
            oTreeNode.SelectedImageIndex = ImageType.Annotation

            ParentNode.Nodes.Add(oTreeNode)

            Dim oChildAnnotation As System.Xml.Schema.XmlSchemaAnnotation = oNotation.Annotation
            If Not oChildAnnotation Is Nothing Then ReadXMLSchema(oChildAnnotation, oTreeNode)

        ElseIf Not oRedefine Is Nothing Then

            ' Only the Redefine node is created here. Its redefined types and groups sit in its
            ' Items collection, so the reflection pass adds them under this node.
            oTreeNode = New System.Windows.Forms.TreeNode("Redefine")
            oTreeNode.Tag = oRedefine
            oTreeNode.ImageIndex = ImageType.Annotation
            oTreeNode.SelectedImageIndex = ImageType.Annotation

            ParentNode.Nodes.Add(oTreeNode)

        End If

        ' This reflection pass runs for every branch except a choice, and also for nodes of types
        ' that matched no branch. GetProperties returns the public properties of node's runtime
        ' type, so collections declared on base classes are included.
        Dim oPropertyInfo As System.Reflection.PropertyInfo() = node.GetType().GetProperties
        Dim oInstanceProperty As System.Reflection.PropertyInfo
        For Each oInstanceProperty In oPropertyInfo

            ' The match is on the exact FullName of the declared property type, so only properties
            ' declared as XmlSchemaObjectCollection are walked.
            Select Case oInstanceProperty.PropertyType.FullName

                Case "System.Xml.Schema.XmlSchemaObjectCollection"
                    Dim oElementC As System.Xml.Schema.XmlSchemaObjectCollection
                    ' The property is read from node with no index arguments.
                    oElementC = CType(oInstanceProperty.GetValue(node, Nothing), System.Xml.Schema.XmlSchemaObjectCollection)
                    Dim oEnumerator As System.Collections.IEnumerator = oElementC.GetEnumerator
                    While oEnumerator.MoveNext
                        Dim oElementX As Object
                        oElementX = oEnumerator.Current
                        ' Children attach to oTreeNode, the new node or ParentNode. For an
                        ' XmlSchema root, this places its Includes and Items directly under the
                        ' caller's node.
                        ReadXMLSchema(oElementX, oTreeNode)
                    End While

            End Select

        Next

        ' The caller gets the node that was created, or ParentNode when no branch matched, and may
        ' rename it as the nested-type calls above do.
        Return oTreeNode

    End Function

    End Class
End Namespace
