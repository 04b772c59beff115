Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " Receive Employees/Vendors, Activities, Expenses, Client Contacts and Terms "

    ''' <summary>
    ''' &lt;EV&gt;: 53 fields a record, in the order fp_SendEmpVen and fp_SendEmpOrVenGrp write
    ''' them. Duplicates follow the Employee/Vendor rule.
    ''' </summary>
    Public Sub fp_ReceiveEmpVendata(ByRef objProg As frmSendReceive)
        fb_ReceiveEmpVen = fp_ReceiveRecords(objProg, MyDataArrayEV, New String() { _
            "EmployeeID", "EmpSalt", "EmpFName", "EmpMI", "EmpLName", "EmpStreet", "EmpStreet2", "Status", _
            "EmpCity", "EmpState", "EmpZip", "EmpHPhone", "EmpExtension", "EmpHFax", "EmpEmail", _
            "EmpCostRate", "EmpBillRate", "EPFedTax", "IsSub", "EmpReminderOnOff", "EPSSec", "EPMCare", _
            "EPFuta", "EPPension", "EPDeferred", "EmpAutoDeposit", "BQUser", "EmpLoadReminder", _
            "EmpJobStatus", "EmpCompTimeAvailable", "StandardHours", "SelectionFlag", "QBLinkID", _
            "AutoOTCheck", "EmpNSS", "StandardDayHours", "EmpOTCostRate", "EmpOTBillRate", "EmpCompany", _
            "EmpDepartment", "EmpTitle", "OverheadFactor", "EmpMemo", "EmpDateHired", "EmpDateReleased", _
            "EmpURL", "EmpOther1", "EmpOther2", "EmpContact", "EPFedAllow", "EPFedExtra", "EmpRole", "SubmitTo"}, _
            "Employee", OleDbDataAdapter_EmpVen, dsEmpVen, gs_Employee_CusLabels(0) & "/" & gs_Vendor_CusLabels(0), _
            EVTotal_Records, OptEmployeeNO, OptEmployeeO, OptEmployeeABO)
        ' A later file with a blank section must not find these again.
        MyDataArrayEV = Nothing
    End Sub

    ''' <summary>
    ''' &lt;A&gt;: 17 fields a record, as fp_sendActivitydata and fp_SendActGrp write them.
    ''' </summary>
    Public Sub fp_ReceiveActivityData(ByRef objProg As frmSendReceive)
        fb_ReceiveActivity = fp_ReceiveRecords(objProg, MyDataArrayClient, New String() { _
            "ActivityID", "ActivityCode", "ActivitySub", "ActivityBillable", "Tax1_Rate", "Tax2_Rate", _
            "Tax3_Rate", "ActivityDescription", "QBLinkID", "AC_CostRate", "AC_BillRate", "IsInActive", _
            "AC_MinHours", "AC_Memo", "IncomeAccountID", "ExpenseAccountID", "OTBR"}, _
            "Activity", oleDbDataAdapter_Act, dsActivity, gs_ActivityCode_CusLabels(0), _
            ATotal_Records, OptActivityNO, OptActivityO, OptActivityABO)
    End Sub

    ''' <summary>
    ''' &lt;E&gt;: 17 fields a record, as fp_sendExpensedata and fp_SendExpGrp write them.
    ''' </summary>
    Public Sub fp_ReceiveExpenseData(ByRef objProg As frmSendReceive)
        fb_ReceiveExpense = fp_ReceiveRecords(objProg, MyDataArrayClient, New String() { _
            "ExpID", "ExpCode", "ExpSub", "ExpDescription", "ExpCost", "ExpMarkup", "ExpBillable", _
            "Tax1_Rate", "Tax2_Rate", "Tax3_Rate", "QBLinkID", "Reimbursable", "IsInActive", "Exp_Memo", _
            "ExpType", "IncomeAccountID", "ExpenseAccountID"}, _
            "Expense", oleDbDataAdapter_Exp, dsExpense, gs_ExpenseCode_CusLabels(0), _
            ETotal_Records, OptExpenseNO, OptExpenseO, OptExpenseABO)
    End Sub

    ''' <summary>
    ''' &lt;CC&gt;: 23 fields a record, as fp_sendClientContact writes them. A contact whose client
    ''' is missing follows the Missing Client rule.
    ''' </summary>
    Public Sub fp_ReceiveClientContact(ByRef objProg As frmSendReceive)
        fb_ReceiveCliContact = fp_ReceiveRecords(objProg, MyDataArrayCliContact, New String() { _
            "CliConID", "ClientID", "CliConCompany", "CliConSalt", "CliConTitle", "CliConLName", _
            "CliConFName", "CliConMI", "CliConWPhone", "CliConWFax", "CliConHPhone", "CliConHFax", _
            "CliConExt", "CliConMain", "CliConStreet", "CliConStreet2", "CliConCity", "CliConState", _
            "CliConZip", "CliConEmail", "LastUpdated", "QBLinkID", "CliConMemo"}, _
            "ClientContact", OleDbDataAdapter_CliContact, dsCliContact, gs_Client_CusLabels(0) & " Contact", _
            CTotal_Records, OptCliConNO, OptCliConO, OptCliConABO, AddressOf fp_CheckContactClient)
        ' A later file with a blank section must not find these again.
        MyDataArrayCliContact = Nothing
    End Sub

    ''' <summary>
    ''' Adds the contact's client through gf_AddOrModifyClient when it is missing and the Missing
    ''' Client rule allows it. False skips the contact.
    ''' </summary>
    Private Function fp_CheckContactClient(ByVal li_Start As Integer) As Boolean
        Dim ls_ClientID As String = MyDataArrayCliContact(li_Start + 1).Trim
        Dim lo_Cmd As OleDbCommand
        Dim lo_Adapter As OleDbDataAdapter
        Dim lo_Builder As OleDbCommandBuilder

        If ls_ClientID = "" Then Return True
        lo_Cmd = New OleDbCommand("SELECT COUNT(*) FROM Client WHERE ClientID=?;", cnGlobal)
        lo_Cmd.Parameters.AddWithValue("@ClientID", ls_ClientID)
        If lo_Cmd.ExecuteScalar() > 0 Then Return True

        If Not fp_AllowMissing(OptMCNC, OptMCC, OptMCABC, "The " & gs_Client_CusLabels(0) & " Contact " & MyDataArrayCliContact(li_Start).Trim & " being copied has an associated " & gs_Client_CusLabels(0) & " " & ls_ClientID & vbNewLine & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbNewLine & vbNewLine & "Would you like to add this " & gs_Client_CusLabels(0) & "?", " Creating " & gs_Client_CusLabels(0) & "ID ...") Then
            Return False
        End If

        lo_Adapter = New OleDbDataAdapter("SELECT * FROM Client WHERE ClientID=?;", cnGlobal)
        lo_Adapter.SelectCommand.Parameters.AddWithValue("ClientID", ls_ClientID)
        lo_Builder = New OleDbCommandBuilder(lo_Adapter)
        Try
            dsClient.Clear()
            lo_Adapter.Fill(dsClient, "Client2")
            gf_AddOrModifyClient("ADD", dsClient, lo_Adapter, ls_ClientID)
        Finally
            lo_Builder.Dispose()
            lo_Adapter.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' &lt;TER&gt;: TermID, Name, GraceDays. A term is the same term when either its ID or its
    ''' name matches, since clients and projects are sent with the term's name; the stored ID is
    ''' kept on overwrite.
    ''' </summary>
    Public Sub fp_ReceiveTerms(ByRef objProg As frmSendReceive)
        fb_ReceiveTerms = fp_ReceiveRecords(objProg, MyDataArrayTER, New String() {"TermID", "Name", "GraceDays"}, _
            "TermsTable", OleDbDataAdapter_Terms, dsTerms, "Term", TERTotal_Records, OptTermDNO, OptTermOET, OptTermABO, _
            Nothing, AddressOf fp_MatchTerm)
        ' A later file with a blank section must not find these again.
        MyDataArrayTER = Nothing
    End Sub

    Private Function fp_MatchTerm(ByVal li_Start As Integer) As String
        Return "TermID='" & MyDataArrayTER(li_Start).Trim.Replace("'", "''") & "' OR Name='" & MyDataArrayTER(li_Start + 1).Trim.Replace("'", "''") & "'"
    End Function

#End Region

#Region " Shared receive steps "

    ''' <summary>
    ''' Imports one tagged section into one table, as the client receiver does: the array holds
    ''' asColumns.Length fields a record, the first being the key. A new key is inserted. An existing
    ''' record is skipped, overwritten, or overwritten after asking, following the three options.
    ''' Blank fields are not written, so they keep the stored value. fAccept, when given, is asked
    ''' before a record is written and can skip it; fMatch, when given, builds the filter that finds
    ''' the stored record. lsWritten collects the keys written. Returns False after an error; records
    ''' written before it stay.
    ''' </summary>
    Private Function fp_ReceiveRecords(ByRef objProg As frmSendReceive, ByVal asData() As String, ByVal asColumns() As String, _
                                       ByVal sTable As String, ByRef daData As OleDbDataAdapter, ByVal dsData As DataSet, _
                                       ByVal sLabel As String, ByVal iTotal As Integer, _
                                       ByVal optNO As RadioButton, ByVal optO As RadioButton, ByVal optABO As RadioButton, _
                                       Optional ByVal fAccept As Func(Of Integer, Boolean) = Nothing, _
                                       Optional ByVal fMatch As Func(Of Integer, String) = Nothing, _
                                       Optional ByVal lsWritten As List(Of String) = Nothing) As Boolean
        Dim cmb As OleDbCommandBuilder = Nothing
        Dim lo_Found() As DataRow
        Dim lo_Row As DataRow
        Dim ls_ID As String
        Dim lb_ConfirmAll As Boolean = False
        Dim i As Integer

        iCount = 0
        ' A blank section leaves its array unset.
        If asData Is Nothing Then Return True

        Try
            daData = New OleDbDataAdapter("SELECT * FROM " & sTable & ";", cnGlobal)
            cmb = New OleDbCommandBuilder(daData)
            dsData.Clear()
            daData.Fill(dsData, sTable)

            For i = 0 To UBound(asData) Step asColumns.Length

                If asData(i) <> "" Then
                    objProg.UltraLabel1.Text = " Reading [" & sLabel & "] Record " & iCount & " of " & iTotal
                    ls_ID = asData(i).Trim

                    If ls_ID <> "" Then
                        If fMatch Is Nothing Then
                            lo_Found = dsData.Tables(sTable).Select(asColumns(0) & "='" & ls_ID.Replace("'", "''") & "'")
                        Else
                            lo_Found = dsData.Tables(sTable).Select(fMatch(i))
                        End If

                        lo_Row = Nothing
                        If lo_Found.Length > 0 Then
                            If fp_ConfirmOverwrite(optNO, optO, optABO, sLabel, ls_ID, lb_ConfirmAll) Then
                                lo_Row = lo_Found(0)
                            End If
                        Else
                            lo_Row = dsData.Tables(sTable).NewRow()
                            lo_Row(asColumns(0)) = fp_KeyValue(dsData.Tables(sTable), asColumns(0), ls_ID)
                        End If

                        If lo_Row IsNot Nothing AndAlso (fAccept Is Nothing OrElse fAccept(i)) Then
                            lo_Row.BeginEdit()
                            fp_FillRow(lo_Row, asColumns, asData, i)
                            lo_Row.EndEdit()
                            If lo_Found.Length = 0 Then
                                dsData.Tables(sTable).Rows.Add(lo_Row)
                            End If
                            daData.Update(dsData.Tables(sTable))
                            If lsWritten IsNot Nothing Then lsWritten.Add(ls_ID.ToUpper)
                        End If
                    End If
                End If

                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & sLabel & "] Record " & iCount & " of " & iTotal
                objProg.UltraProgressBar1.Value = iCount
                System.Windows.Forms.Application.DoEvents()
                iCount = iCount + 1
            Next

            Return True

        Catch ex As Exception
            If dsData.Tables.Contains(sTable) Then dsData.Tables(sTable).RejectChanges()
            Return False

        Finally
            If cmb IsNot Nothing Then cmb.Dispose()
            If daData IsNot Nothing Then
                daData.Dispose()
                daData = Nothing
            End If
            objProg.UltraLabel1.Text = "Done!"
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Writes fields 1 to the end of the record starting at li_Start into the row's columns of the
    ''' same names. The key (field 0) is not rewritten, and blank fields are left out.
    ''' </summary>
    Private Sub fp_FillRow(ByVal lo_Row As DataRow, ByVal asColumns() As String, ByVal asData() As String, ByVal li_Start As Integer)
        Dim j As Integer
        For j = 1 To asColumns.Length - 1
            If asData(li_Start + j).Trim <> "" Then
                lo_Row(asColumns(j)) = asData(li_Start + j).Trim
            End If
        Next
    End Sub

    ''' <summary>
    ''' A key read from a file is text; a GUID key column takes it as a Guid.
    ''' </summary>
    Private Function fp_KeyValue(ByVal lo_Table As DataTable, ByVal ls_Column As String, ByVal ls_Value As String) As Object
        If lo_Table.Columns(ls_Column).DataType Is GetType(System.Guid) Then Return New System.Guid(ls_Value)
        Return ls_Value
    End Function

    ''' <summary>
    ''' Applies a "Do Not Overwrite / Overwrite / Ask Before Overwriting" rule to a record that
    ''' already exists. Skipped records are noted in the preview box. Cancel in the question means
    ''' overwrite the rest without asking, through lb_ConfirmAll.
    ''' </summary>
    Private Function fp_ConfirmOverwrite(ByVal optNO As RadioButton, ByVal optO As RadioButton, ByVal optABO As RadioButton, _
                                         ByVal sLabel As String, ByVal sID As String, ByRef lb_ConfirmAll As Boolean) As Boolean
        Dim li_Reply As MsgBoxResult

        If optNO.Checked Then
            fp_LogDupe(sLabel)
            Return False
        End If
        If optO.Checked Then Return True
        If optABO.Checked Then
            If lb_ConfirmAll Then Return True
            li_Reply = MsgBox(" Do you want to overwrite " & sLabel & " ID = " & sID & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton1, sLabel & " OverWriting Confirmation...")
            If li_Reply = MsgBoxResult.Cancel Then
                lb_ConfirmAll = True
                Return True
            End If
            Return li_Reply = MsgBoxResult.Yes
        End If
        Return False
    End Function

    ''' <summary>
    ''' Adds a "Dupe ... Ignored!" line to the preview box. From the third record on, the text
    ''' before the first such line is dropped, as the other receivers do.
    ''' </summary>
    Private Sub fp_LogDupe(ByVal sLabel As String)
        Dim li_Pos As Integer = 0
        If iCount > 1 Then
            li_Pos = Math.Max(InStr(txtPreview.Text, "Dupe") - 1, 0)
        End If
        txtPreview.Text = txtPreview.Text.Substring(li_Pos) & vbCrLf & "Dupe " & sLabel & " Found at " & iCount & "  --  Ignored!"
    End Sub

    ''' <summary>
    ''' Applies a "Do Not Copy / Copy / Ask Before Creating" rule for a missing record.
    ''' </summary>
    Private Function fp_AllowMissing(ByVal optNC As RadioButton, ByVal optC As RadioButton, ByVal optABC As RadioButton, _
                                     ByVal sMsg As String, ByVal sTitle As String) As Boolean
        If optNC.Checked Then Return False
        If optC.Checked Then Return True
        If optABC.Checked Then
            Return MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, sTitle) = MsgBoxResult.Yes
        End If
        Return False
    End Function

#End Region

End Class
