''' <summary>
''' Checks that browse buttons copy the picked folder into their box, warning once when the PIB
''' folder lacks its database yet still filling the box.
''' </summary>
Public Class BrowseTests
    Inherits FormTest

    <Fact>
    Public Sub BrowseFillsTheBoxAndWarnsWhenTheFolderLacksTheDatabase()
        Put("locdbpib", Path.Combine(Root, "PIB"))
        Form.Show()

        Assert.Empty(Click("btnX2", folder:=Path.Combine(Root, "X2")))
        Assert.Equal(Path.Combine(Root, "X2"), Box("textX2Extreme").Text)

        Assert.Equal({"Folder PIB yang Anda Pilih Salah"}, Click("btnPIB", folder:=Path.Combine(Root, "PEB")))
        Assert.Equal(Path.Combine(Root, "PEB"), Box("textPIB").Text)
    End Sub
End Class
