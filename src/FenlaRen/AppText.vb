Namespace FenlaRen
''' <summary>
''' Fixed texts of the grid page's dialogs.
''' </summary>
Public NotInheritable Class AppText
    ''' <summary>
    ''' The button names that the filter dialogs compare, and the marker that joins the two
    ''' conditions of one column in a filter expression. The readers skip the marker with + 5, so it
    ''' is 5 characters long, and frmFilter turns it into " AND " and the column's name.
    ''' </summary>
    Public NotInheritable Class Literals
        Public Const CloseButtonName As String = "btnClose"
        Public Const ClearButtonName As String = "btnClear"
        Public Const FilterButtonName As String = "btnFilter"
        Public Const ConditionJoiner As String = "^and^"
    End Class
End Class

''' <summary>
''' Texts of the new-table dialog.
''' </summary>
Public NotInheritable Class msg
    Public Const oRoot As String = "Tables"
    Public Const ChildOfTable As String = "The new table becomes a child of the table "
    Public Const SentenceEnd As String = "."
    Public Const EachRowHolds As String = " Each of its rows holds"
    Public Const OneRow As String = " one row of the new table."
    Public Const ManyRows As String = " many rows of the new table."
    Public Const One2One As String = "One to one"
    Public Const OneMany As String = "One to many"
    Public Const TableExists As String = "A table of this name already exists: "
    Public Const NoName As String = "Type a name for the new table."
End Class

''' <summary>
''' Texts of the relations dialog.
''' </summary>
Public NotInheritable Class RelationsTexts
    Public Const Dataset As String = "DataSet"
    Public Const HelpTopic As String = "Relations"
End Class

Public Module GridDialogTexts
    ''' <summary>Help topics.</summary>
    Public Const TB_FILTER As String = "Filter"
    Public Const CreateNewTable As String = "CreateNewTable"
    ''' <summary>The message of the demo restriction box.</summary>
    Public Const FilterDemoMessage As String = "Filtering records is not available in the demo version."

    ''' <summary>The program's name and version, the title of the restriction box.</summary>
    Public ReadOnly Property Version() As String
        Get
            Return glbQstn & " " & GlobFunctions.MajorVersion & "." & GlobFunctions.VBMinorVersion
        End Get
    End Property
End Module
End Namespace
