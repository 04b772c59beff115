' Startup wizard form for the eTools product. On load it sets the product licensing values on
' TimeLockRegLicProc, copies the global database settings into form-level fields, and disables
' Previous and Finish. Help shows help topic 6. Cancel closes the form. Previous maps the current
' tab key to the page before it, and the back path from AutoUpdate depends on whether the email
' fields are filled in.
Option Strict Off
Option Explicit On

Partial Public Class FrmStartUp
    Inherits System.Windows.Forms.Form

    Private Sub FrmStartUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gp_SetTabs(WzTabcontrol)
        btnPrevious.Enabled = False
        btnFinish.Enabled = False
        TimeLockRegLicProc.gs_ProdFlavor = "ENT"
        TimeLockRegLicProc.gs_ProdCode = "ET08E"
        TimeLockRegLicProc.gs_ProdName = "BillQuick eTools Enterprise"
        TimeLockRegLicProc.gs_ProdAppendChars = "2008V900"
        TimeLockRegLicProc.gvi_NumOfPaidUsers = 5
        ' These fields take the global values as they are at load time, so later changes to the
        ' globals are not reflected here.
        ls_ConnectString = gs_ConnectString
        ls_Provider = gs_Provider
        ls_DataProvider = gs_DataProvider
        li_askforDatafile = gi_askforDatafile
        lb_fileOK = gb_fileOK
        ls_DBDir = gs_DBDir
        ls_DBName = gs_DBName

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            gp_ShowHelp(CType(6, Short), Me)
        Catch objException As Exception
            ' Any error from showing help goes to the shared handler and is not passed to the
            ' caller.
            gp_ExceptionHandler(objException, False, "BillQuick eTools 2008")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        Dim ps_Key As String

        ' Every page is identified by its tab key. A key with no matching branch leaves the wizard
        ' where it is.
        ps_Key = WzTabcontrol.SelectedTab.Key

        If ps_Key = "BQDB" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("Welcome")
            btnPrevious.Enabled = False
            A.Visible = False
        ElseIf ps_Key = "DBName" Then
            ' Next is enabled again on the way back to BQDB.
            btnNext.Enabled = True
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("BQDB")
            B.Visible = False
        ElseIf ps_Key = "CoName" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("DBName")
            C.Visible = False
        ElseIf ps_Key = "LicReg" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("CoName")
            D.Visible = False
        ElseIf ps_Key = "SendData" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("LicReg")
            Ee.Visible = False
        ElseIf ps_Key = "SMTPSettings" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("SendData")
            F.Visible = False
        ElseIf ps_Key = "ReceiveData" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("SendData")
            F.Visible = False
        ElseIf ps_Key = "DistDF" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("SendData")
            F.Visible = False
        ElseIf ps_Key = "AutoEmail" Then
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("ReceiveData")
            G.Visible = False
        ElseIf ps_Key = "AutoUpdate" Then
            ' The And operator evaluates all three fields. The wizard goes back to AutoEmail only
            ' when none of them is empty. For example, if POP server is blank while the other two
            ' are filled, it goes back to ReceiveData.
            If txtUserName.Text <> "" And txtPOPServer.Text <> "" And TxtEmailFrom.Text <> "" Then
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("AutoEmail")
                G.Visible = False
            Else
                WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("ReceiveData")
                G.Visible = False
            End If
        ElseIf ps_Key = "Finish" Then
            ' Leaving Finish restores the button state used before the last page: Next on, Finish
            ' off.
            WzTabcontrol.SelectedTab = WzTabcontrol.Tabs("AutoUpdate")
            H.Visible = False
            I.Visible = False
            btnNext.Enabled = True
            btnFinish.Enabled = False
        End If

    End Sub

End Class
