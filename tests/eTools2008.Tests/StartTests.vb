Imports System.Linq
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The start: the wizard from its first page to Finish, and the navigator that Sub main opens once
''' the company file is open and the licence check is behind it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub NavigatorOpensBehindTheLicenceCheckAndItsMenuReachesToolClick()
        Using boxes As New MessageBoxes
            OpenCompanyFile(MakeCompanyFile())
            ' Sub main after the licence check: the count of this product's users, then the navigator.
            Dim users As Common.DbCommand = cnGlobal.CreateCommand()
            users.CommandText = "Select Count(EmployeeID) From WebUsers Where Left(Misc1,4)='ET08';"
            gl_BQUsers = users.ExecuteScalar
            Assert.Equal(0, CInt(gl_BQUsers))
            Dim navigator As frmNavigator = frmNavigator.DefInstance
            navigator.Show()
            Application.DoEvents()
            Assert.True(navigator.UltraExplorerBar1.Visible)
            Assert.Equal("mnuSendTE", navigator.UltraExplorerBar1.Groups("SendData").Items("mnuSendTE").Key)

            ' Help > About, clicked on the menu bar, opens the About box with the company's name.
            Dim about As ToolStripMenuItem = FindItem(navigator, "mnuAbout")
            Assert.IsType(Of MenuStrip)(about.OwnerItem.Owner)
            Assert.True(about.OwnerItem.Owner.Visible)
            about.PerformClick()
            Dim box As frmsplash = Application.OpenForms.OfType(Of frmsplash)().Single(Function(f) f IsNot objSplash)
            Assert.True(box.cmdClose.Visible)
            Assert.False(box.pbar.Visible)
            Assert.Equal("Demo Company", box.lblCoName.Text)
            box.Dispose()
            navigator.Dispose()
            Application.DoEvents()
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub WizardGoesFromFirstPageToFinishAndSavesTheSettings()
        ' The company file is in a folder with an apostrophe in its name.
        Dim file As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "etools-" & Guid.NewGuid().ToString("N"), "O'Neil")).FullName, "company.mdb")
        IO.File.Move(MakeCompanyFile(), file)
        Dim pages As New List(Of String)
        Using boxes As New MessageBoxes(DialogResult.No)
            Dim wizard As New FrmStartUp
            wizard.Show()
            pages.Add(wizard.WzTabcontrol.SelectedTab.Key)
            For Each fill As Action In New Action() {
                Sub() Assert.False(wizard.btnPrevious.Enabled),
                Sub() wizard.optOpenAccess.Checked = True,
                Sub() wizard.txtBQFile.Text = file,
                Sub() Assert.Equal("Demo Company", wizard.txtCoName.Text),
                Sub() Assert.Equal("", wizard.TxtLicenceKey.Text),
                Sub()
                    wizard.txtSSendFrom.Text = "office@example.com"
                    ' Nothing listens for mail on this machine, so the data file's mail fails.
                    wizard.txtSMTPServer.Text = "127.0.0.1"
                End Sub,
                Sub()
                    wizard.cmbDelivery.Text = "Network"
                    wizard.txtPopPort.Text = "110"
                End Sub,
                Sub()
                    wizard.optmailyes.Checked = True
                    wizard.txtDBEmailTo.Text = "office@example.com"
                End Sub,
                Sub()
                    wizard.txtPOPServer.Text = "pop.example.com"
                    ' The POP port typed on this later page is the one saved.
                    wizard.txtPort.Text = "995"
                    wizard.txtUserName.Text = "field"
                    wizard.TxtEmailFrom.Text = "field@example.com"
                End Sub,
                Sub()
                    wizard.optDaily.Checked = False
                    wizard.txtNotifyMinutes.Text = "30"
                End Sub,
                Sub() wizard.OptupdateNo.Checked = True}
                fill()
                wizard.btnNext.PerformClick()
                pages.Add(wizard.WzTabcontrol.SelectedTab.Key)
            Next
            Assert.True(wizard.btnFinish.Enabled)
            wizard.btnFinish.PerformClick()
            Application.DoEvents()
            Assert.True(wizard.IsDisposed)
            ' No employee uses the product yet: the offer to assign users is declined. The data
            ' file's mail, sent meanwhile, reports its failure.
            Dim until As Date = Now.AddSeconds(10)
            Do While boxes.Texts.Count < 2 AndAlso Now < until
                Threading.Thread.Sleep(20)
            Loop
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Would you like to assign users now?"))
            Assert.Contains(boxes.Texts, Function(t) t.StartsWith("DataFile Not Sent!") And Not t.Contains("Could not find"))
        End Using
        Assert.Equal({"Welcome", "BQDB", "DBName", "CoName", "LicReg", "SendData", "SMTPSettings", "DistDF", "ReceiveData", "AutoEmail", "AutoUpdate", "Finish"}, pages)
        ' The password file is made beside the company file.
        Assert.True(IO.File.Exists(Path.ChangeExtension(file, "PWD")))
        Assert.Equal(file, gf_GetfromReg(ProgramKey, "Database"))
        Assert.Equal("JET", gf_GetfromReg(ProgramKey, "DataProvider"))
        Assert.Equal("1", gf_GetRegSetting("ET90", "GENERAL", "Load_Wizard", "0"))
        Assert.Equal("office@example.com", gf_GetRegSetting("ET90", "GENERAL", "txtSSendFrom", ""))
        Assert.Equal("127.0.0.1|pop.example.com|Network|field|field@example.com|30|995", String.Join("|",
            gf_GetRegSetting("ET90", "frmEmailSettings", "SMTPServer", ""), gf_GetRegSetting("ET90", "frmEmailSettings", "POPServer", ""),
            gf_GetRegSetting("ET90", "frmEmailSettings", "DeliveryMethod", ""), gf_GetRegSetting("ET90", "frmEmailSettings", "POPUserName", ""),
            gf_GetRegSetting("ET90", "frmEmailSettings", "EmailFrom", ""), gf_GetRegSetting("ET90", "FrmStartUp", "NotifyMinutes", ""),
            gf_GetRegSetting("ET90", "frmEmailSettings", "POPPort", "")))
        Assert.Equal("False|0", gf_GetRegSetting("ET90", "FrmStartUp", "DOWNLOAD_DAILY", "") & "|" & gf_GetRegSetting("ET90", "GENERAL", "Auto_Update", ""))
    End Sub

    <Fact>
    Public Sub WizardStaysOnTheFilePageForAFileThatIsNotThere()
        Using boxes As New MessageBoxes
            Dim wizard As New FrmStartUp
            wizard.Show()
            wizard.btnNext.PerformClick()
            wizard.optOpenAccess.Checked = True
            wizard.btnNext.PerformClick()
            wizard.txtBQFile.Text = Path.Combine(Path.GetTempPath(), "etools-missing", "company.mdb")
            wizard.btnNext.PerformClick()
            Assert.Equal("DBName", wizard.WzTabcontrol.SelectedTab.Key)
            Assert.Contains(boxes.Texts, Function(t) t.Contains("Unable to find the specified database file"))
            Assert.Contains(boxes.Texts, Function(t) t.Contains("eTools cannot function until you select a valid database!"))

            ' A server that is not there is reported, and the wizard stays on the page.
            wizard.btnPrevious.PerformClick()
            wizard.optOpenSQL.Checked = True
            wizard.btnNext.PerformClick()
            wizard.cmbServerName.Text = Path.Combine(Path.GetTempPath(), "etools-missing")
            wizard.cmbDatabaseName.Text = "company"
            boxes.Texts.Clear()
            Assert.True(Threading.Tasks.Task.Run(Sub() wizard.btnNext.PerformClick()).Wait(10000))
            Assert.Equal("DBName", wizard.WzTabcontrol.SelectedTab.Key)
            Assert.Contains("Connect Error...", boxes.Texts.First())
            wizard.Dispose()
        End Using
    End Sub

    ''' <summary>The navigator's menu item of the tool key, in the menu strips of the toolbars stand-in.</summary>
    Private Function FindItem(ByVal parent As Control, ByVal key As String) As ToolStripMenuItem
        For Each c As Control In parent.Controls
            Dim strip As MenuStrip = TryCast(c, MenuStrip)
            Dim found As ToolStripMenuItem = If(strip Is Nothing, FindItem(c, key), FindItem(strip.Items, key))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function FindItem(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripMenuItem
        For Each menu As ToolStripMenuItem In items.OfType(Of ToolStripMenuItem)()
            Dim tool As ToolBase = TryCast(menu.Tag, ToolBase)
            If tool IsNot Nothing AndAlso tool.Key = key Then Return menu
            Dim found As ToolStripMenuItem = FindItem(menu.DropDownItems, key)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Class
