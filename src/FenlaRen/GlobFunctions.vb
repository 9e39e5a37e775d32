Namespace FenlaRen
Public Class GlobFunctions
    ''' <summary>Major part of the program's version.</summary>
    Public Shared ReadOnly Property MajorVersion() As Integer
        Get
            Return GetType(GlobFunctions).Assembly.GetName().Version.Major
        End Get
    End Property

    ''' <summary>Minor part of the program's version.</summary>
    Public Shared ReadOnly Property VBMinorVersion() As Integer
        Get
            Return GetType(GlobFunctions).Assembly.GetName().Version.Minor
        End Get
    End Property

    ''' <summary>
    ''' Code of a column's type, named without "System.": below 2 text (String 0, Char 1),
    ''' 2 DateTime, 3 Decimal, 4 TimeSpan, 5 Boolean, above 5 the other numbers. An unknown
    ''' type counts as text.
    ''' </summary>
    Public Function ColumnDataType(ByVal TypeName As String) As Integer
        Select Case TypeName
            Case "Char" : Return 1
            Case "DateTime" : Return 2
            Case "Decimal" : Return 3
            Case "TimeSpan" : Return 4
            Case "Boolean" : Return 5
            Case "Double" : Return 6
            Case "Single" : Return 7
            Case "Int64" : Return 8
            Case "Int32" : Return 9
            Case "Int16" : Return 10
            Case "Byte" : Return 11
            Case "SByte" : Return 12
            Case "UInt16" : Return 13
            Case "UInt32" : Return 14
            Case "UInt64" : Return 15
            Case Else : Return 0
        End Select
    End Function

    Public Function RightFieldName(ByVal StrName As String) As String
        Dim Res As String = ""
        Dim i1, i2 As Integer
        Dim Car As String
        StrName = Mid(Trim(StrName), 1, 63)
        For i1 = 1 To Len(StrName)
            Car = Mid(StrName, i1, 1)
            If Car = "$" Or Car = "#" Or Car = "." Or Car = "," Then
                Car = ""
            Else
                i2 = Asc(Car)
                If Not ((i2 >= 48 And i2 <= 57) Or (i2 >= 65 And i2 <= 90) Or (i2 >= 97 And i2 <= 122)) Then
                    Car = "_"
                End If
            End If
            Res &= Car
        Next i1
        RightFieldName = Mid(Res, 1, 63)
    End Function

    Public Function ColorToString(ByVal color As Color) As String
        Return Replace(Replace(color.ToArgb.ToString, vbTab, ""), "]", "")
    End Function

    Function StringToColor(ByVal str As String, Optional ByVal hexadecimal As Boolean = False) As Color
        Dim c As Color
        If hexadecimal Then
            If Trim(str).Length = 6 Then
                Try
                    Dim r, g, b As Integer
                    r = Uri.FromHex(Trim(str).Substring(0, 1)) * 16 + Uri.FromHex(Trim(str).Substring(1, 1))
                    g = Uri.FromHex(Trim(str).Substring(2, 1)) * 16 + Uri.FromHex(Trim(str).Substring(3, 1))
                    b = Uri.FromHex(Trim(str).Substring(4, 1)) * 16 + Uri.FromHex(Trim(str).Substring(5)) 'rappresentazione base 10 di colori RGB

                    c = Color.FromArgb(r, g, b)
                Catch ex As Exception
                    c = Color.FromName(str)
                End Try
            Else
                c = Color.FromName(str)
            End If
        Else
            c = Color.FromArgb(CInt(str))
        End If
        Return c
    End Function

    Public Function RightGridTableName(ByVal TableName As String, ByVal DBDataSet As DataSet) As String
        TableName = Mid(TableName, IIf(InStrRev(TableName, ".") > 0, InStrRev(TableName, ".") + 1, 1))
        Try
            Dim dt As DataTable
            For Each dt In DBDataSet.Tables
                Dim p As Integer = InStrRev(TableName, dt.TableName)
                If p > 0 Then
                    If Len(TableName) = Len(dt.TableName) Then
                        TableName = dt.TableName
                        Exit For
                    ElseIf p > 1 Then
                        Try
                            If Mid(TableName, p - 1, 1) = "_" Then
                                TableName = dt.TableName
                                Exit For
                            End If
                        Catch
                            'no problema
                        End Try
                    End If
                End If
            Next
            Return TableName
        Catch
            Return Nothing
        End Try
    End Function
End Class
End Namespace
