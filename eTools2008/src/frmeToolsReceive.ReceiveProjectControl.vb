' Merges received project-control and allocate-item records from the flat string array
' MyDataArrayPC into the local database, working through the array in fixed-size groups of fields.
' Both receive methods fill dsProjectCtn through the shared OleDbDataAdapter_ProjCnt, whose
' OleDbCommandBuilder supplies the INSERT and UPDATE commands. For each group they check that the
' project exists and look up the key in the filled table. The checked option button then decides
' whether an existing row is logged as a duplicate, overwritten or left alone, while a new key is
' inserted, and every change is written at once with Update. Missing projects and related codes
' are offered to the user and added through fp_AddMissingEmpProjCli, progress is shown on the
' frmSendReceive form passed in, and fb_ReceiveProjCtn reports success. cnGlobal must already be
' open, and MyDataArrayPC and PCTotal_Records filled, before either method is called.
Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form

#Region " DATA Variable Declarations "


#End Region


#Region " Receive Project Control "

    ''' <summary>
    ''' Reads MyDataArrayPC in groups of four fields (key, project ID, control type, control ID) and
    ''' merges them into the ProjectControl table. It sets fb_ReceiveProjCtn to True when the loop
    ''' finishes and to False when anything throws.
    ''' </summary>
    Public Sub fp_ReceiveProjectControl(ByRef objProg As frmSendReceive)

        Dim iUpdateError As Integer
        Dim lCount As Integer
        Dim cmdValidate As New OleDb.OleDbCommand()
        Dim bValidated As Boolean = False
        ' Becomes True when the user answers Cancel to an overwrite prompt, after which later
        ' duplicates in this call are overwritten without asking.
        Dim bProjAll As Boolean = False
        Dim bEmp, bProj, bAct, bExp As Boolean
        Dim sMsg As String = ""

        Dim oCmd As OleDb.OleDbCommandBuilder = Nothing

        Dim sLabel As String = Nothing


        bEmp = False
        bProj = False
        bAct = False
        bExp = False

        ' increase by 4 when pulling more than 1 field---change the LU
        iCount = 0

        Try

            sSQL = "SELECT * FROM ProjectControl;"
            OleDbDataAdapter_ProjCnt = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)

            ' The command builder derives INSERT and UPDATE statements from the SELECT *, and the
            ' Update calls below depend on them; UPDATE generation needs a primary key on the
            ' table.
            oCmd = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_ProjCnt)
            ' Clear empties every table in the shared dataset, so rows left over from an earlier
            ' receive cannot answer the lookups below.
            dsProjectCtn.Clear()
            OleDbDataAdapter_ProjCnt.Fill(dsProjectCtn, "ProjectCtn")


            'Starts reading the file
            For lCount = 0 To UBound(MyDataArrayPC) Step 4

                ' A group whose first field is exactly empty goes straight to ProgressIt but still
                ' advances iCount. A key made only of spaces passes this test and is dropped later
                ' in the insert branch.
                If MyDataArrayPC(lCount) <> "" Then
                    sTotalRecords = PCTotal_Records
                    objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & " Control] Record " & iCount & " of " & sTotalRecords

                    ' PCID, PrID and ctrlID pass through gf_CleanString for lookups and prompts,
                    ' while the values stored in the row come from the raw fields, trimmed.
                    Dim PCID As String = gf_CleanString(MyDataArrayPC(lCount))
                    Dim PrID As String = gf_CleanString(MyDataArrayPC(lCount + 1))
                    ' Val turns the type text into a number, so "2" gives 2, and text that does
                    ' not start with a number gives 0.
                    Dim ctrlType As Integer = Val(MyDataArrayPC(lCount + 2))
                    Dim ctrlID As String = gf_CleanString(MyDataArrayPC(lCount + 3))

                    bProj = False

                    ' bProj is reset for each group and set True when COUNT(*) finds no Project
                    ' row with this ID. ExecuteScalar needs cnGlobal to be open already.
                    cmdValidate.Connection = cnGlobal
                    cmdValidate.CommandType = CommandType.Text
                    cmdValidate.CommandText = "SELECT COUNT(*) FROM Project WHERE ProjectID = ?;"
                    cmdValidate.Parameters.Clear()
                    cmdValidate.Parameters.AddWithValue("ProjectID", PrID)

                    If cmdValidate.ExecuteScalar() = 0 Then bProj = True

                    'FIRST IF ROW EXIST then overwrite - DO NOT do anything
                    dRowProjCtn = dsProjectCtn.Tables("ProjectCtn").Select("ProjectControlID='" & PCID.Trim & "'")

                    ' Stays 0 unless an option or a prompt sets it, so with none of the three
                    ' options checked an existing row is left unchanged.
                    Dim iMsgReply As Short = 0

                    ' The Select also sees rows added earlier in this call, so a key repeated
                    ' later in the same array is treated as a duplicate.
                    If dRowProjCtn.Length > 0 Then

                        If OptProjctnNO.Checked Then
                            Dim x As Int32 = 0
                            ' From the third group on, the preview is cut to begin at its first
                            ' "Dupe". InStr is 1-based, so "Header" & vbCrLf & "Dupe..." gives 9,
                            ' x becomes 8, and Substring(8) starts at "Dupe". With no "Dupe"
                            ' present InStr returns 0 and Math.Max keeps x at 0.
                            If iCount > 1 Then
                                x = InStr(txtPreview.Text, "Dupe")
                                x = Math.Max(x - 1, 0)
                            End If
                            txtPreview.Text = txtPreview.Text.Substring(x) & vbCrLf & "Dupe " & gs_Project_CusLabels(0) & " Control Found at " & iCount & "  --  Ignored!"

                        Else
                            'if the replace option is selected
                            If OptProjctnO.Checked Then iMsgReply = vbYes

                            If OptProjctnABO.Checked Then

                                ' Types 1, 2 and 3 stand for employee, activity and expense code.
                                ' An empty type is 0 and matches none of them.
                                If ctrlType = 1 Then
                                    sLabel = gs_Employee_CusLabels(0)
                                ElseIf ctrlType = 2 Then
                                    sLabel = gs_ActivityCode_CusLabels(0)
                                ElseIf ctrlType = 3 Then
                                    sLabel = gs_ExpenseCode_CusLabels(0)
                                End If

                                ' Until Cancel is pressed, the user is asked about every
                                ' duplicate. Cancel sets bProjAll and counts as Yes. Any reply
                                ' other than Yes or Cancel leaves this row as it is.
                                If Not bProjAll Then
                                    iMsgReply = MsgBox(" Do you want to overwrite " & gs_Project_CusLabels(0) & "Control with " & sLabel & ":" & MyDataArrayPC(lCount + 3).Trim & vbNewLine & vbNewLine & " NOTE : Press Cancel to Continue without Confirmation", CType(MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), gs_Project_CusLabels(0) & " Control OverWriting Confirmation...")
                                    If iMsgReply = vbCancel Then
                                        bProjAll = True
                                        iMsgReply = vbYes
                                    End If
                                Else
                                    iMsgReply = vbYes
                                End If

                            End If


                            ' Reached with Yes from the overwrite option, from a Yes answer, or
                            ' after an earlier Cancel.
                            If iMsgReply = vbYes Then

                                'OVERWRITE TABLE INFO
                                If bProj Then
                                    ' The missing project has to be accepted before the overwrite.
                                    ' No jumps to ProgressIt and leaves the row untouched. Yes
                                    ' adds the project through fp_AddMissingEmpProjCli, which
                                    ' takes the project ID as its first argument.
                                    sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_Project_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 1) & " associated with it that does not exist in your database." & Chr(10)
                                    sMsg = sMsg & "Would you like to add this " & gs_Project_CusLabels(0) & " and update the " & gs_Project_CusLabels(0) & " Control record in your database?"
                                    iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Project")
                                    If iUpdateError <> vbYes Then GoTo ProgressIt
                                    Call fp_AddMissingEmpProjCli(PrID, "", "", "", "")
                                End If

                                'gets the datarow
                                Dim dRowEdit() As DataRow = dsProjectCtn.Tables("ProjectCtn").Select("ProjectControlID='" & PCID.Trim & "'")

                                ' The row is fetched again by the same key, so index 0 is present.
                                ' ControlType is written only when the received type is not blank,
                                ' so a blank type keeps the stored one. ProjectID and ControlID
                                ' are replaced unconditionally.
                                dRowEdit(0).BeginEdit()
                                dRowEdit(0)("ProjectID") = MyDataArrayPC(lCount + 1).Trim & ""
                                If MyDataArrayPC(lCount + 2).Trim & "" <> "" Then dRowEdit(0)("ControlType") = MyDataArrayPC(lCount + 2).Trim & ""
                                dRowEdit(0)("ControlID") = MyDataArrayPC(lCount + 3).Trim & ""
                                dRowEdit(0)("LastUpdated") = Now
                                dRowEdit(0).EndEdit()
                                dRowEdit(0) = Nothing
                                ' Update sends this change at once and accepts it, so a later
                                ' exception and RejectChanges do not undo rows that were already
                                ' written.
                                OleDbDataAdapter_ProjCnt.Update(dsProjectCtn.Tables("ProjectCtn"))
                            End If

                        End If

                    Else 'THE ROW DOES NOT EXIST

                        ' Keys made only of spaces are dropped here, before any prompt or insert.
                        If MyDataArrayPC(lCount).Trim = "" Then GoTo ProgressIt

                        'VALIDATE
                        If bProj Then
                            sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_Project_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 1) & " associated with it that does not exist in your database." & Chr(10)
                            sMsg = sMsg & "Would you like to add this " & gs_Project_CusLabels(0) & " and " & gs_Project_CusLabels(0) & " Control record in your database?"
                            ' Unlike the related-code prompts below, declining to add a missing
                            ' project skips the whole group, so no ProjectControl row is inserted.
                            iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Project")
                            If iUpdateError <> vbYes Then GoTo ProgressIt
                            fp_AddMissingEmpProjCli(PrID, "", "", "", "")
                        End If


                        ' Only types 1 to 3 get a related-code check, each against its own table.
                        ' Declining to add the code still lets the row be inserted below.
                        ' fp_AddMissingEmpProjCli takes an employee, activity or expense ID in its
                        ' third, fourth or fifth argument.
                        If ctrlType = 1 Then
                            bEmp = False
                            cmdValidate.Connection = cnGlobal
                            cmdValidate.CommandType = CommandType.Text
                            cmdValidate.CommandText = "SELECT COUNT(*) FROM Employee WHERE EmployeeID = ?;"
                            cmdValidate.Parameters.Clear()
                            cmdValidate.Parameters.AddWithValue("EmployeeID", ctrlID)
                            If cmdValidate.ExecuteScalar() = 0 Then bEmp = True

                            If bEmp Then
                                sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_Employee_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 3) & " associated with it that does not exist in your database." & Chr(10)
                                sMsg = sMsg & "Would you like to add this " & gs_Employee_CusLabels(0) & " and update the " & gs_Project_CusLabels(0) & " Control record in your database?"
                                iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Employee")
                                If iUpdateError = vbYes Then Call fp_AddMissingEmpProjCli("", "", ctrlID, "", "")


                            End If
                        End If




                        If ctrlType = 2 Then
                            bAct = False
                            cmdValidate.Connection = cnGlobal
                            cmdValidate.CommandType = CommandType.Text
                            cmdValidate.CommandText = "SELECT COUNT(*) FROM Activity WHERE ActivityID = ?;"
                            cmdValidate.Parameters.Clear()
                            cmdValidate.Parameters.AddWithValue("ActivityID", ctrlID)
                            If cmdValidate.ExecuteScalar() = 0 Then bAct = True

                            If bAct Then
                                sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_ActivityCode_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 3) & " associated with it that does not exist in your database." & Chr(10)
                                sMsg = sMsg & "Would you like to add this " & gs_ActivityCode_CusLabels(0) & " and update the " & gs_Project_CusLabels(0) & " Control record in your database?"
                                iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Activity")
                                If iUpdateError = vbYes Then Call fp_AddMissingEmpProjCli("", "", "", ctrlID, "")

                            End If
                        End If

                        If ctrlType = 3 Then
                            bExp = False
                            cmdValidate.Connection = cnGlobal
                            cmdValidate.CommandType = CommandType.Text
                            cmdValidate.CommandText = "SELECT COUNT(*) FROM Expense WHERE ExpID = ?;"
                            cmdValidate.Parameters.Clear()
                            cmdValidate.Parameters.AddWithValue("ExpID", ctrlID)
                            If cmdValidate.ExecuteScalar() = 0 Then bExp = True


                            If bExp Then
                                sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_ExpenseCode_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 3) & " associated with it that does not exist in your database." & Chr(10)
                                sMsg = sMsg & "Would you like to add this " & gs_ExpenseCode_CusLabels(0) & " and update the " & gs_Project_CusLabels(0) & " Control record in your database?"
                                iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Expense")
                                If iUpdateError = vbYes Then Call fp_AddMissingEmpProjCli("", "", "", "", ctrlID)

                            End If

                        End If

                        ' NewRow only copies the table's columns; the row joins the table at
                        ' Rows.Add.
                        Dim drow As DataRow = dsProjectCtn.Tables("ProjectCtn").NewRow

                        ' The Guid is parsed from the raw first field, not from the cleaned PCID.
                        ' Text that is not a valid GUID throws FormatException, which ends the
                        ' whole loop in the Catch.
                        Dim guid1 As New Guid(MyDataArrayPC(lCount))
                        drow("ProjectControlID") = guid1
                        drow("ProjectID") = MyDataArrayPC(lCount + 1).Trim & ""
                        ' A blank type leaves ControlType unset, so the column takes its default.
                        If MyDataArrayPC(lCount + 2).Trim & "" <> "" Then drow("ControlType") = MyDataArrayPC(lCount + 2).Trim & ""
                        drow("ControlID") = MyDataArrayPC(lCount + 3).Trim & ""
                        drow("LastUpdated") = Now
                        dsProjectCtn.Tables("ProjectCtn").Rows.Add(drow)
                        ' Each insert is written immediately, with one Update per group.
                        OleDbDataAdapter_ProjCnt.Update(dsProjectCtn.Tables("ProjectCtn"))
                        drow = Nothing

                    End If
                End If


' Every group reaches this label, including skipped and declined ones, so iCount counts groups
' rather than written rows.
ProgressIt:


                objProg.Refresh()
                objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & " Control] Record number " & iCount & " of " & sTotalRecords
                ' The bar is set before iCount increases, so it shows the zero-based number of the
                ' group just handled.
                objProg.UltraProgressBar1.Value = iCount
                iCount += 1

            Next

            ' Reached only after the loop has run to its end without an exception.
            fb_ReceiveProjCtn = True

            ' The Finally block still runs after this Exit Sub.
            Exit Sub

        Catch ex As Exception
            'Condition that occurs if any error is encountered at any stage.
            fb_ReceiveProjCtn = False
            ' RejectChanges discards only in-memory edits that Update has not yet sent. The
            ' exception is not shown to the user.
            dsProjectCtn.Tables("ProjectCtn").RejectChanges()

        Finally
            'Final Condition occurs automatically regardless of any condition.

            oCmd.Dispose()  'added after this data adapter started throwing primary key errors


            ' The adapter field is disposed and cleared so that the next receive builds a fresh
            ' one for its own table.
            OleDbDataAdapter_ProjCnt.Dispose()
            OleDbDataAdapter_ProjCnt = Nothing

            objProg.UltraLabel1.Text = "Done!"
            ' DoEvents lets the progress form repaint "Done!" before control returns to the
            ' caller.
            Application.DoEvents()

        End Try

    End Sub

#End Region

#Region " Receive Allocate Items "


    ''' <summary>
    ''' Follows the same flow as fp_ReceiveProjectControl, but for EmployeeProjectData, using groups
    ''' of six fields keyed on LineID. It reuses dsProjectCtn, OleDbDataAdapter_ProjCnt and
    ''' fb_ReceiveProjCtn, so the two receives must run one after the other, and this call replaces
    ''' the result flag left by the earlier one.
    ''' </summary>
    Public Sub fp_ReceiveAllocateItems(ByRef objProg As frmSendReceive)

        Dim lCount As Integer


        Dim bProj As Boolean = False
        Dim sMsg As String = ""

        Dim cmdValidate As New OleDb.OleDbCommand()
        ' Set by a Cancel reply so that the remaining duplicates in this call are overwritten
        ' without prompting.
        Dim bProjAll As Boolean = False

        Dim oCmd As OleDb.OleDbCommandBuilder = Nothing


        ' increase by 4 when pulling more than 1 field---change the LU
        iCount = 0

        Try

            sSQL = "SELECT * FROM EmployeeProjectData;"
            OleDbDataAdapter_ProjCnt = New System.Data.OleDb.OleDbDataAdapter(sSQL, cnGlobal)

            oCmd = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_ProjCnt)
            ' This also clears any ProjectCtn rows left in the shared dataset by the
            ' project-control receive.
            dsProjectCtn.Clear()
            OleDbDataAdapter_ProjCnt.Fill(dsProjectCtn, "EmployeeProjectData")


            'Starts reading the file
            '0  LineID
            '1  EmplID
            '2  PrID
            '3  ID
            '4  Units
            '5  Is Expense


            For lCount = 0 To UBound(MyDataArrayPC) Step 6

                ' As in the project-control receive, a group with an exactly empty first field
                ' skips to ProgressIt and still counts toward iCount.
                If MyDataArrayPC(lCount) <> "" Then
                    sTotalRecords = PCTotal_Records
                    objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & " Control] Record " & iCount & " of " & sTotalRecords

                    Dim sLineID As String = gf_CleanString(MyDataArrayPC(lCount))
                    ' PrID is the cleaned value handed to fp_AddMissingEmpProjCli, while the
                    ' existence check below uses the raw field, trimmed.
                    Dim PrID As String = gf_CleanString(MyDataArrayPC(lCount + 2))

                    bProj = False

                    cmdValidate.Connection = cnGlobal
                    cmdValidate.CommandType = CommandType.Text
                    cmdValidate.CommandText = "SELECT COUNT(*) FROM Project WHERE ProjectID = ?;"
                    cmdValidate.Parameters.Clear()
                    cmdValidate.Parameters.AddWithValue("ProjectID", MyDataArrayPC(lCount + 2).Trim)

                    If cmdValidate.ExecuteScalar() = 0 Then bProj = True

                    'FIRST IF ROW EXIST then overwrite - DO NOT do anything
                    dRowProjCtn = dsProjectCtn.Tables("EmployeeProjectData").Select("LineID='" & sLineID.Trim & "'")

                    ' Stays 0 unless an option or a prompt sets it, so with no option checked an
                    ' existing line is left as it is.
                    Dim iMsgReply As Short = 0
                    Dim iUpdateError As Integer

                    ' A LineID already present, whether from the database or from an earlier group
                    ' in this call, counts as a duplicate.
                    If dRowProjCtn.Length > 0 Then

                        If OptProjctnNO.Checked Then
                            Dim x As Int32 = 0
                            ' Cuts the preview back to its first "Dupe" line, using the same
                            ' arithmetic as the project-control receive.
                            If iCount > 1 Then
                                x = InStr(txtPreview.Text, "Dupe")
                                x = Math.Max(x - 1, 0)
                            End If
                            txtPreview.Text = txtPreview.Text.Substring(x) & vbCrLf & "Dupe " & gs_Project_CusLabels(0) & " Control Found at " & iCount & "  --  Ignored!"

                        Else
                            'if the replace option is selected
                            If OptProjctnO.Checked Then iMsgReply = vbYes

                            If OptProjctnABO.Checked Then

                                ' Cancel switches off later prompts and counts as Yes; replies
                                ' other than Yes and Cancel keep the stored line.
                                If Not bProjAll Then
                                    iMsgReply = MsgBox(" Do you want to overwrite " & gs_Project_CusLabels(0) & "Control Allocate Item Line ID= " & MyDataArrayPC(lCount + 0).Trim & vbNewLine & vbNewLine & " NOTE : Press Cancel to Continue without Confirmation", CType(MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), gs_Project_CusLabels(0) & " Control OverWriting Confirmation...")
                                    If iMsgReply = vbCancel Then
                                        bProjAll = True
                                        iMsgReply = vbYes
                                    End If
                                Else
                                    iMsgReply = vbYes
                                End If

                            End If


                            If iMsgReply = vbYes Then

                                'OVERWRITE TABLE INFO
                                If bProj Then
                                    sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_Project_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 2) & " associated with it that does not exist in your database." & Chr(10)
                                    sMsg = sMsg & "Would you like to add this " & gs_Project_CusLabels(0) & " and update the " & gs_Project_CusLabels(0) & " Control record in your database?"
                                    iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Project")
                                    ' Declining to add the missing project leaves the existing
                                    ' line untouched and moves on to the next group.
                                    If iUpdateError <> vbYes Then GoTo ProgressIt
                                    Call fp_AddMissingEmpProjCli(PrID, "", "", "", "")
                                End If

                                'gets the datarow
                                Dim dRowEdit() As DataRow = dsProjectCtn.Tables("EmployeeProjectData").Select("LineID='" & sLineID.Trim & "'")

                                ' EmployeeID, ProjectID, ID and IsExpense are replaced with the
                                ' received text, trimmed, and LastUpdated takes the current time.
                                dRowEdit(0).BeginEdit()
                                dRowEdit(0)("EmployeeID") = MyDataArrayPC(lCount + 1).Trim & ""
                                dRowEdit(0)("ProjectID") = MyDataArrayPC(lCount + 2).Trim & ""
                                dRowEdit(0)("ID") = MyDataArrayPC(lCount + 3).Trim & ""
                                ' Empty units, sent for a line without any, leave the stored units.
                                If MyDataArrayPC(lCount + 4).Trim <> "" Then dRowEdit(0)("Units") = MyDataArrayPC(lCount + 4).Trim
                                dRowEdit(0)("IsExpense") = MyDataArrayPC(lCount + 5).Trim & ""
                                dRowEdit(0)("LastUpdated") = Now
                                dRowEdit(0).EndEdit()
                                dRowEdit(0) = Nothing
                                ' Written at once, so the change survives even if a later group
                                ' throws.
                                OleDbDataAdapter_ProjCnt.Update(dsProjectCtn.Tables("EmployeeProjectData"))

                            End If
                        End If

                    Else 'THE ROW DOES NOT EXIST

                        ' Keys made only of spaces are dropped here without any prompt.
                        If MyDataArrayPC(lCount).Trim = "" Then GoTo ProgressIt

                        'VALIDATE
                        If bProj Then
                            sMsg = "The " & gs_Project_CusLabels(0) & " Control record being copied has " & gs_Project_CusLabels(0) & " ID: " & MyDataArrayPC(lCount + 2) & " associated with it that does not exist in your database." & Chr(10)
                            sMsg = sMsg & "Would you like to add this " & gs_Project_CusLabels(0) & " and " & gs_Project_CusLabels(0) & " Control record in your database?"
                            iUpdateError = MsgBox(sMsg, CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "New Project")
                            ' Only the project is checked in this method. Declining to add it
                            ' skips the insert for this line.
                            If iUpdateError <> vbYes Then GoTo ProgressIt
                            Call fp_AddMissingEmpProjCli(PrID, "", "", "", "")
                        End If


                        Dim drow As DataRow = dsProjectCtn.Tables("EmployeeProjectData").NewRow


                        ' A first field that is not a valid GUID throws here and ends the loop in
                        ' the Catch.
                        Dim guid1 As New Guid(MyDataArrayPC(lCount))
                        drow("LineID") = guid1
                        drow("EmployeeID") = MyDataArrayPC(lCount + 1).Trim & ""
                        drow("ProjectID") = MyDataArrayPC(lCount + 2).Trim & ""
                        drow("ID") = MyDataArrayPC(lCount + 3).Trim & ""
                        ' A blank Units field leaves the column at its default on the new row.
                        If MyDataArrayPC(lCount + 4).Trim <> "" Then drow("Units") = MyDataArrayPC(lCount + 4).Trim
                        drow("IsExpense") = MyDataArrayPC(lCount + 5).Trim & ""
                        drow("LastUpdated") = Now
                        dsProjectCtn.Tables("EmployeeProjectData").Rows.Add(drow)
                        ' Each new line is written with its own Update call.
                        OleDbDataAdapter_ProjCnt.Update(dsProjectCtn.Tables("EmployeeProjectData"))
                        drow = Nothing

                    End If
                End If

' Every group reaches this label, so iCount and the bar advance once per group whatever happened
' to it.
ProgressIt:
                objProg.Refresh()
                objProg.UltraLabel1.Text = "Reading [" & gs_Project_CusLabels(0) & " Control] Record number " & iCount & " of " & sTotalRecords
                objProg.UltraProgressBar1.Value = iCount
                iCount += 1

            Next


            ' Reached only after every group has been handled without an exception.
            fb_ReceiveProjCtn = True

            Exit Sub

        Catch ex As Exception
            'Condition that occurs if any error is encountered at any stage.
            MsgBox(ex.Message)
            ' Unlike the project-control receive, the error text is shown to the user before the
            ' flag is cleared.
            fb_ReceiveProjCtn = False
            ' Only edits that Update has not yet sent are rolled back; lines already written stay
            ' in the database.
            dsProjectCtn.Tables("EmployeeProjectData").RejectChanges()

        Finally
            'Final Condition occurs automatically regardless of any condition.


            oCmd.Dispose()  'added after this data adapter started throwing primary key errors



            ' The shared adapter field is released and cleared for the next receive to rebuild.
            OleDbDataAdapter_ProjCnt.Dispose()
            OleDbDataAdapter_ProjCnt = Nothing


            objProg.UltraLabel1.Text = "Done!"
            ' DoEvents lets the "Done!" label paint before the method returns.
            Application.DoEvents()

        End Try

    End Sub

#End Region


End Class
