''' <summary>
''' Writes a value under a test key in the current user's registry and checks that it reads back,
''' that a missing value or missing key reads as an empty string, and then deletes the test key
''' tree.
''' </summary>
Public Class RegistryTests
    Private Const TestKey As String = "Software\eTools2008Tests\Registry"

    <Fact>
    Public Sub WrittenValueReadsBackAndMissingOneReadsAsEmpty()
        gp_WritetoReg(TestKey, "DataProvider", "SQL")

        Assert.Equal("SQL", gf_GetfromReg(TestKey, "DataProvider"))
        Assert.True(gf_GetfromReg(TestKey, "InitialCatalog") = "")
        Assert.True(gf_GetfromReg(TestKey & "\Missing", "DataProvider") = "")
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\eTools2008Tests")
    End Sub
End Class
