Public Class SettingsTests
    <Fact>
    Public Sub EveryNameOfASettingReadsAndWritesOneStore()
        Dim saved As String = glbDGAltBackColor
        Try
            glbDGAltBackColor = "-16776961"
            Assert.Equal("-16776961", Glob.GridAltRowBackColor)
            Assert.Equal("-16776961", ICWSettings.gc_alt_row_color)
            gTitleFont = "Verdana"
            Assert.Equal("Verdana", clsDisplay.TitleFont)
            Assert.Equal("Verdana", Glob.ᡍ)
            Assert.Equal("Verdana", glbXSLTtFnt)
            Assert.Equal(glbPath & "Temp\", Glob.TempFolder)
        Finally
            glbDGAltBackColor = saved
        End Try
    End Sub

    <Fact>
    Public Sub EveryImageOfTheSharedHolderIsAPicture()
        Assert.NotNull(AppImages.StringImage(AppImages.gifCut0))
        Assert.NotNull(AppImages.StringImage(AppImages.SchGif12))
    End Sub
End Class
