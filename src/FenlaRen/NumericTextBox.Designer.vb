Namespace FenlaRen
Partial Class NumericTextBox
    Inherits System.Windows.Forms.TextBox

    Private toolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.Container    ' Required by the Windows Form Designer

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub myInitializeComponent()
        toolTip1 = New System.Windows.Forms.ToolTip
        ResumeLayout()
    End Sub

#End Region

End Class
End Namespace
