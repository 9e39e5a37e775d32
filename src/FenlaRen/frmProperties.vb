Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Namespace FenlaRen
Public Class frmProperties
    Inherits System.Windows.Forms.Form

    Public SchemaChanged As Boolean
    Public PrevDataType As String
    Public NameSpaceName As String
    Public TypeNameIndex As Integer
    Private isDirty As Boolean
    Private Const XML_SCHEMA_NAMESPACE As String = System.Xml.Schema.XmlSchema.Namespace

    ''' <summary>
    ''' Fills the type list with the names XMLView offers (built-in types with the schema's prefix,
    ''' then the schema's own named types).
    ''' </summary>
    Public Sub RewriteDataTypes(ByVal DataTypes As String())
        cbTypes.Items.Clear()
        If Not DataTypes Is Nothing Then cbTypes.Items.AddRange(DataTypes)
    End Sub

    Private Sub frmProperties_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        With Me
            PrprtGrid.Height = .Height - System.Windows.Forms.SystemInformation.CaptionHeight - System.Windows.Forms.SystemInformation.BorderSize.Height - System.Windows.Forms.SystemInformation.FrameBorderSize.Height - Label1.Height - cbTypes.Height - 3
            cbTypes.Left = Label2.Width
            cbTypes.Width = .Width - Label2.Width - System.Windows.Forms.SystemInformation.BorderSize.Width * 2 - System.Windows.Forms.SystemInformation.Border3DSize.Width * 2 - 2
        End With
    End Sub


    Private Sub PrprtGrid_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PrprtGrid.PropertyValueChanged
        SchemaChanged = True
        isDirty = True
    End Sub

    Private Sub frmProperties_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub cbTypes_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTypes.SelectionChangeCommitted
        Dim ex As Exception

        Try

            If cbTypes.SelectedItem = PrevDataType Then
            Else
                PrevDataType = cbTypes.SelectedItem
            End If

            SchemaChanged = True
            isDirty = True

            If TypeNameIndex = 0 Then
                If InStr(cbTypes.SelectedItem, NameSpaceName & ":") > 0 Then
                    PrprtGrid.SelectedObject.SchemaTypeName = New System.Xml.XmlQualifiedName(Replace(cbTypes.SelectedItem, NameSpaceName & ":", ""), XML_SCHEMA_NAMESPACE)
                Else
                    PrprtGrid.SelectedObject.SchemaTypeName = New System.Xml.XmlQualifiedName(cbTypes.SelectedItem)
                End If
            ElseIf TypeNameIndex = 1 Then
                If InStr(cbTypes.SelectedItem, NameSpaceName & ":") > 0 Then
                    PrprtGrid.SelectedObject.BaseTypeName = New System.Xml.XmlQualifiedName(Replace(cbTypes.SelectedItem, NameSpaceName & ":", ""), XML_SCHEMA_NAMESPACE)
                Else
                    PrprtGrid.SelectedObject.BaseTypeName = New System.Xml.XmlQualifiedName(cbTypes.SelectedItem)
                End If
            ElseIf TypeNameIndex = 2 Then
                If InStr(cbTypes.SelectedItem, NameSpaceName & ":") > 0 Then
                    PrprtGrid.SelectedObject.ItemTypeName = New System.Xml.XmlQualifiedName(Replace(cbTypes.SelectedItem, NameSpaceName & ":", ""), XML_SCHEMA_NAMESPACE)
                Else
                    PrprtGrid.SelectedObject.ItemTypeName = New System.Xml.XmlQualifiedName(cbTypes.SelectedItem)
                End If
            End If
        Catch ex
        End Try

    End Sub
End Class
End Namespace
