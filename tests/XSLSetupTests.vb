''' <summary>
''' The XSL setup as XMLView's tree toolbar opens it: the data set and the document's name set,
''' then ShowDialog; the user changes a style, presses OK and accepts the offered .xsl name.
''' </summary>
Public Class XSLSetupTests
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "RenmeVexXsl") & Path.DirectorySeparatorChar

    ''' <summary>Runs the setup on ds with the user's change, presses OK and returns the page the stylesheet makes of ds.</summary>
    Private Function SetupAndTransform(ByVal ds As DataSet, ByVal change As Action(Of frmXSLSetup)) As Xml.XmlDocument
        Directory.CreateDirectory(dir & "Temp")
        glbPath = dir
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
                                   change(oXSL)
                                   accept.Start()
                                   oXSL.btnOk.PerformClick()
                               End Sub
        oXSL.ShowDialog()

        Assert.Equal(dir & "Temp\orders.xsl", oXSL.XSLfileName)
        Dim xslt As New Xml.Xsl.XslCompiledTransform
        xslt.Load(oXSL.XSLfileName)
        Dim page As New Xml.XmlDocument
        Using w As Xml.XmlWriter = page.CreateNavigator().AppendChild()
            xslt.Transform(Xml.XmlReader.Create(New StringReader(ds.GetXml())), w)
        End Using
        Return page
    End Function

    Private Shared Function Rows(ByVal page As Xml.XmlDocument) As List(Of String)
        Dim texts As New List(Of String)
        For Each tr As Xml.XmlNode In page.SelectNodes("//table/tr")
            texts.Add(tr.InnerText)
        Next
        Return texts
    End Function

    <Fact>
    Public Sub OkWritesAStylesheetThatListsTheRowsAndKeepsTheStyle()
        Glob.RootElementName = "orders"
        Dim ds As DataSet = ExportTests.Orders()
        Dim saved As String = gTitleBClr
        Dim page As Xml.XmlDocument = SetupAndTransform(ds, Sub(oXSL) oXSL.txtbxTitleBClr.Text = "Navy")

        Assert.Equal("Navy", GetSetting("RenmeVex", "XSLSetup", "TitleBClr"))
        SaveSetting("RenmeVex", "XSLSetup", "TitleBClr", saved)
        gTitleBClr = saved
        Assert.Equal({"idcustomernameqty", "1Ann ""A"" & Co", "Widget2", "Gadget5", "2Bob", "Bolt9"}, Rows(page))
        Assert.Contains("background-color: Navy", page.SelectSingleNode("//style").InnerText)
    End Sub

    <Fact>
    Public Sub MnemonicCodesAreWrittenAsTheirCharacters()
        Glob.RootElementName = "list"
        Dim ds As New DataSet
        ds.ReadXml(New StringReader("<list><item><First_x0020_Name>Ann_x0020_Lee</First_x0020_Name><Price_x0023_>No_x0023_5</Price_x0023_></item></list>"))
        Dim saved As Boolean = gReplaceMnemonicCodes
        Dim page As Xml.XmlDocument
        Try
            page = SetupAndTransform(ds, Sub(oXSL) oXSL.chbxMnemonicCodes.Checked = True)
        Finally
            gReplaceMnemonicCodes = saved
            SaveSetting("RenmeVex", "XSLSetup", "bReplaceChrMnemCode", IIf(saved, "1", "0"))
        End Try
        Assert.Equal({"First NamePrice#", "Ann LeeNo#5"}, Rows(page))
    End Sub

    <Fact>
    Public Sub EachRootTableHasItsHeaderAboveItsFirstRow()
        Glob.RootElementName = "shop"
        Dim ds As New DataSet
        ds.ReadXml(New StringReader("<shop><order><id>1</id></order><order><id>2</id></order><supplier><name>Acme</name></supplier></shop>"))
        Assert.Equal({"id", "1", "2", "name", "Acme"}, Rows(SetupAndTransform(ds, Sub(oXSL) oXSL.Refresh())))
    End Sub

    <Fact>
    Public Sub CancelInTheFontDialogLeavesTheFontAndStyle()
        Dim oXSL As New frmXSLSetup
        oXSL.txtbxTitleFont.Text = "Arial"
        oXSL.txtbxTitleStyle.Text = "Bold, Italic"
        oXSL.txtbxTitleSize.Text = "10"
        Using d As New DialogDriver
            d.On(Of Form)(Sub(f) f.Close())
            GetType(frmXSLSetup).GetMethod("btnTitleFont_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oXSL, {oXSL.btnTitleFont, EventArgs.Empty})
            Assert.True(d.Done)
        End Using
        Assert.Equal({"Arial", "Bold, Italic"}, {oXSL.txtbxTitleFont.Text, oXSL.txtbxTitleStyle.Text})
    End Sub

    <Fact>
    Public Sub AStylesheetThatCannotBeWrittenIsReportedAndTheSaveDialogStaysOpen()
        Dim oXSL As New frmXSLSetup
        oXSL.DBDataSet = ExportTests.Orders()
        oXSL.dlgSave.FileName = dir & "missing" & Path.DirectorySeparatorChar & "orders.xsl"
        Dim args As New ComponentModel.CancelEventArgs
        Using d As New DialogDriver
            d.OnMessage()
            GetType(FileDialog).GetMethod("OnFileOk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oXSL.dlgSave, {args})
            Assert.True(d.Done)
        End Using
        Assert.True(args.Cancel)
        Assert.Null(oXSL.XSLfileName)
    End Sub
End Class
