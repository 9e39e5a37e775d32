' Extends the standard property grid with private fields for a current control, a modified flag
' and an untyped project value, adding no behavior beyond the base grid.
Imports System.Windows.Forms.PropertyGrid
Imports System.Windows.Forms
Imports System.ComponentModel.TypeDescriptor
Imports System.ComponentModel.PropertyDescriptor
Imports System.ComponentModel.Design
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Win32

Namespace FenlaRen
    Public Class PropertyView
        Inherits System.Windows.Forms.PropertyGrid

        Dim CurrentChild As System.Windows.Forms.Control

        ''' <summary>
        ''' Starts as False, the Boolean default.
        ''' </summary>
        Dim FileModified As Boolean
        Dim Project As Object

    End Class

End Namespace
