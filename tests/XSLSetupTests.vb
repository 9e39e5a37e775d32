''' <summary>
''' The XSL setup as XMLView's tree toolbar opens it: the data set and the document's name set,
''' then ShowDialog; the user changes a style, presses OK and accepts the offered .xsl name.
''' </summary>
Public Class XSLSetupTests
    <Fact>
    Public Sub OkWritesAStylesheetThatListsTheRowsAndKeepsTheStyle()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "RenmeVexXsl") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir & "Temp")
        glbPath = dir
        Glob.NodeTyp = "orders"
        Dim ds As DataSet = ExportTests.Orders()
        Dim saved As String = gTitleBClr
        Dim oXSL As New frmXSLSetup
        oXSL.DBDataSet = ds
        oXSL.XMLfileName = "orders.xml"
        ' Once the save dialog is open on the offered name, it is accepted.
        Dim accept As New Timer With {.Interval = 50}
        AddHandler accept.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.Modal AndAlso f IsNot oXSL Then
                                            accept.Stop()
                                            GetType(FileDialog).GetMethod("OnFileOk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oXSL.dlgSave, {New ComponentModel.CancelEventArgs})
                                            f.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        AddHandler oXSL.Shown, Sub()
                                   oXSL.txtbxTitleBClr.Text = "Navy"
                                   accept.Start()
                                   oXSL.btnOk.PerformClick()
                               End Sub
        oXSL.ShowDialog()

        Assert.Equal(dir & "Temp\orders.xsl", oXSL.XSLfileName)
        Assert.Equal("Navy", GetSetting("RenmeVex", "XSLSetup", "TitleBClr"))
        SaveSetting("RenmeVex", "XSLSetup", "TitleBClr", saved)
        gTitleBClr = saved
        Dim xslt As New Xml.Xsl.XslCompiledTransform
        xslt.Load(oXSL.XSLfileName)
        Dim page As New Xml.XmlDocument
        Using w As Xml.XmlWriter = page.CreateNavigator().AppendChild()
            xslt.Transform(Xml.XmlReader.Create(New StringReader(ds.GetXml())), w)
        End Using
        Dim rows As New List(Of String)
        For Each tr As Xml.XmlNode In page.SelectNodes("//table/tr")
            rows.Add(tr.InnerText)
        Next
        Assert.Equal({"idcustomernameqty", "1Ann ""A"" & Co", "Widget2", "Gadget5", "2Bob", "Bolt9"}, rows)
        Assert.Contains("background-color: Navy", page.SelectSingleNode("//style").InnerText)
    End Sub
End Class
