Public Class DatabaseTests
    <Fact>
    Public Sub CompanyFileOpensAndItsVersionAndNameAreRead()
        Dim file As String = MakeCompanyFile()
        Using boxes As New MessageBoxes
            OpenCompanyFile(file)
            Assert.Equal(CShort(-1), gf_checkversion2(file))
            Assert.Equal("Demo Company", gs_CoName)
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub FileOfAnotherVersionIsRefused()
        Dim file As String = MakeCompanyFile("UPDATE Miscellaneous SET VersionNum = '8.00';")
        Using boxes As New MessageBoxes
            OpenCompanyFile(MakeCompanyFile())
            gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file
            cnGlobal.Close()
            Assert.Equal(CShort(0), gf_checkversion2(file))
            Assert.Contains(boxes.Texts, Function(t) t.Contains("8.00"))
        End Using
    End Sub
End Class
