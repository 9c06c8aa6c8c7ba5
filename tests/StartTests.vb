''' <summary>
''' Checks the form's start-up state: the application list holds X2 and eXtreme with X2 selected.
''' Only modules whose loc file exists beside the exe get their box and browse button enabled.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub LoadsApplicationsAndEnablesOnlyModulesWithLocFiles()
        Put("locdbpib", Root)
        Put("locdbbc23", Root)
        Form.Show()

        Dim aplikasi = DirectCast(Box("ComboBox1"), ComboBox)
        Assert.Equal({"X2", "eXtreme"}, aplikasi.Items.Cast(Of String))
        Assert.Equal("X2", aplikasi.Text)
        For Each module_ In {"PIB", "BC23"}
            Assert.True(Box("text" & module_).Enabled AndAlso Box("btn" & module_).Enabled, module_)
        Next
        For Each module_ In {"PEB", "Manifes"}
            Assert.False(Box("text" & module_).Enabled OrElse Box("btn" & module_).Enabled, module_)
        Next
    End Sub
End Class
