' Reads project control rows, optional allocated-item rows, payment terms and client contacts from
' the shared connection cnGlobal, and writes each group as one tab-delimited line to OutputStream.
' Each procedure builds its text in a module-level string, reports progress on the frmSendReceive
' form passed in, and sets the shared flag fb_DataOK to say whether the step succeeded. The SQL
' text, the expected row counts and iCount are module-wide state that these procedures read and
' reset. A group is written only when its query text is non-empty, its checkbox state allows it
' and its expected count is above zero.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Friend Module mdlGproc

#Region "Global Variables"
	'Global variables

#End Region

#Region "Project Control and Terms Procedures"
    ''' <summary>
    ''' Writes the project control section and, when chkAllocateItems is checked, the allocated
    ''' items section after it on the same output line.
    ''' </summary>
    Public Sub fp_SendProjControl(ByRef objProg As frmSendReceive)
        'All errors will be trapped and ignored.
        'This procedure without data will not be passed for sending.
        Dim rsPC As OleDbDataReader = Nothing
        Dim rsPCCommand As OleDbCommand = Nothing
        Try

            'Rebuild the SQL string
            If isDirtyProjctn Then
                ' A dirty flag regenerates sSQLPC before it is tested, so changed filters take
                ' effect on this send.
                fp_BuildSQLString("Projctn")
            End If

            ' Both operands of Or are always evaluated. The code continues only when sSQLPC is
            ' non-empty and ChkProjCnt is unchecked; otherwise it jumps to the success flag.
            If sSQLPC = "" Or frmMainUpdate.DefInstance.ChkProjCnt.CheckState <> CheckState.Unchecked Then GoTo SkipSQLFill

            ' A zero expected count writes nothing, not even the section tags, yet still counts as
            ' success.
            If rsPCCount > 0 Then
                iCount = 0

                'Create new command
                rsPCCommand = New OleDbCommand(sSQLPC, cnGlobal)

                rsPC = rsPCCommand.ExecuteReader

                'Now send project data
                MyDataPC = ""
                ' Every field and tag is prefixed with a tab and records have no separator, so a
                ' reader must split on tabs and know each section's field count. For example, one
                ' row 5, 7, T, 9 gives "<tab><PC><tab>5<tab>7<tab>T<tab>9<tab><PC/>".
                MyDataPC = MyDataPC & vbTab & "<PC>"

                While rsPC.Read
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    ' Concatenating with "" turns DBNull columns into empty fields instead of
                    ' failing.
                    MyDataPC = MyDataPC & vbTab & rsPC!ProjectControlID.ToString
                    MyDataPC = MyDataPC & vbTab & rsPC!ProjectID & ""
                    MyDataPC = MyDataPC & vbTab & rsPC!ControlType & ""
                    MyDataPC = MyDataPC & vbTab & rsPC!ControlID & ""

                    ' iCount is a Short, so more than 32767 rows would overflow and land in the
                    ' Catch.
                    iCount = CShort(iCount + 1)
                    objProg.UltraLabel1.Text = "Writing Project Control " & CStr(iCount) & " of " & rsPCCount
                    objProg.UltraProgressBar1.Value = iCount

                    objProg.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End While

                MyDataPC = MyDataPC & vbTab & "<PC/>"

                ' The first reader is closed before the same command and connection run the
                ' allocated items query.
                rsPC.Close()

                'Next do the same for AllocateItems
                If frmMainUpdate.DefInstance.chkAllocateItems.Checked = True Then

                    If sSQLAI <> "" Then
                        rsPCCommand.CommandText = sSQLAI
                        rsPCCommand.Connection = cnGlobal
                        rsPC = rsPCCommand.ExecuteReader

                        iCount = 0
                        objProg.UltraProgressBar1.Minimum = 0
                        ' The bar range reuses the project control count. The loop below clamps
                        ' its value with Math.Min because allocated rows can outnumber it.
                        objProg.UltraProgressBar1.Maximum = CInt(rsPCCount)

                        'Now send allocated items data
                        MyDataPC = MyDataPC & vbTab & "<AI>"

                        While rsPC.Read
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                            MyDataPC = MyDataPC & vbTab & rsPC!LineID.ToString
                            MyDataPC = MyDataPC & vbTab & rsPC!EmployeeID & ""
                            MyDataPC = MyDataPC & vbTab & rsPC!ProjectID & ""
                            MyDataPC = MyDataPC & vbTab & rsPC!ID & ""
                            MyDataPC = MyDataPC & vbTab & rsPC!Units & ""
                            MyDataPC = MyDataPC & vbTab & rsPC!IsExpense & ""

                            iCount = CShort(iCount + 1)
                            objProg.UltraLabel1.Text = "Writing Project Control " & CStr(iCount) & " of " & rsPCCount
                            objProg.UltraProgressBar1.Value = Math.Min(iCount, objProg.UltraProgressBar1.Maximum)

                            objProg.Refresh()
                            System.Windows.Forms.Application.DoEvents()
                        End While

                        MyDataPC = MyDataPC & vbTab & "<AI/>"

                    End If

                End If

                ' Project control and allocated items are written together as a single line.
                OutputStream.WriteLine(MyDataPC)

                ' When the allocated items block was skipped, this closes an already closed
                ' reader, which has no effect.
                rsPC.Close()
                rsPC = Nothing
                rsPCCommand.Dispose()
            End If

SkipSQLFill:

            ' Reached both after writing and after the skip jump, so a skipped section still
            ' reports success.
            fb_DataOK = True

        Catch ex As Exception
            ' The reader and command are released before reporting, so the shared connection is
            ' not left with an open reader.
            If rsPC IsNot Nothing AndAlso Not rsPC.IsClosed Then rsPC.Close()
            If rsPCCommand IsNot Nothing Then rsPCCommand.Dispose()
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            fb_DataOK = False
        End Try

    End Sub

    ''' <summary>
    ''' Writes the payment terms section with three fields per record, following the same pattern as
    ''' project control.
    ''' </summary>
    Public Sub fp_SendTerms(ByRef objProg As frmSendReceive)
        'All errors will be trapped and ignored.
        'This procedure without data will not be passed for sending.
        Try
            Dim rsTerms As OleDbDataReader
            Dim rsTermsCommand As OleDbCommand

            'Rebuild the SQL string
            If isDirtyTerms Then
                fp_BuildSQLString("Terms")
            End If

            ' Continues only when sSQLTR is non-empty and chkTerms is unchecked.
            If sSQLTR = "" Or frmMainUpdate.DefInstance.chkTerms.CheckState <> CheckState.Unchecked Then GoTo SkipSQLFill

            If rsTRCount > 0 Then
                iCount = 0

                'Create new command
                rsTermsCommand = New OleDbCommand(sSQLTR, cnGlobal)

                rsTerms = rsTermsCommand.ExecuteReader

                'Now send terms data
                MyDataTER = ""
                ' The section is built in MyDataTER and written as one line only after the loop
                ' finishes, so a read failure midway writes nothing for terms.
                MyDataTER = MyDataTER & vbTab & "<TER>"

                While rsTerms.Read
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    MyDataTER = MyDataTER & vbTab & rsTerms!TermID.ToString
                    MyDataTER = MyDataTER & vbTab & rsTerms!Name & ""
                    MyDataTER = MyDataTER & vbTab & rsTerms!GraceDays & ""

                    iCount = CShort(iCount + 1)
                    objProg.UltraLabel1.Text = "Writing Terms " & CStr(iCount) & " of " & rsTRCount
                    objProg.UltraProgressBar1.Value = iCount

                    objProg.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End While

                MyDataTER = MyDataTER & vbTab & "<TER/>"

                ' The line is written before the reader is closed.
                OutputStream.WriteLine(MyDataTER)

                rsTerms.Close()
                rsTerms = Nothing
                rsTermsCommand.Dispose()
            End If

SkipSQLFill:

            fb_DataOK = True

        Catch ex As Exception
            ' Unlike the project control catch, this one does not close the reader or dispose the
            ' command; it only reports the error and clears fb_DataOK.
            gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
            fb_DataOK = False
        End Try

    End Sub

#End Region

#Region "Client Contact Procedures"
	'Writes the client contacts to the output file
    Public Sub fp_sendClientContact(ByRef objProg As frmSendReceive)
        ' Unstructured error handling: any runtime error jumps to the label at the end, which
        ' clears fb_DataOK and shows the error number.
        On Error GoTo SendClientContact_Error
        Dim rsCliContact As OleDbDataReader
        Dim llClientContactCount As OleDbCommand

        ' Contacts are sent only when ChkClient is not checked, sSQLCliContact is non-empty and
        ' ChkClientContact is checked. This query has no dirty-flag rebuild, so it is used as
        ' already built.
        If frmMainUpdate.DefInstance.ChkClient.CheckState = CheckState.Checked Or sSQLCliContact = "" Or frmMainUpdate.DefInstance.ChkClientContact.CheckState <> CheckState.Checked Then GoTo SkipSQLFill

        If rsCliContactCount > 0 Then
            iCount = 0

            'Create new command
            llClientContactCount = New OleDbCommand(sSQLCliContact, cnGlobal)

            rsCliContact = llClientContactCount.ExecuteReader

            'Start filling the info for contacts
            MyDataCliContact = ""
            MyDataCliContact = MyDataCliContact & vbTab & "<CC>"

            While rsCliContact.Read
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' Each contact record has 23 tab-separated fields, in this fixed column order.
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConID & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!ClientID & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConCompany & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConSalt & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConTitle & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConLName & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConFName & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConMI & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConWPhone & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConWFax & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConHPhone & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConHFax & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConExt & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConMain & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConStreet & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConStreet2 & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConCity & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConState & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConZip & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConEmail & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!LastUpdated & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!QBLinkID & ""
                MyDataCliContact = MyDataCliContact & vbTab & rsCliContact!CliConMemo & ""

                ' Here the form refresh comes before the counter update, so the label shown trails
                ' by one row until DoEvents repaints it.
                objProg.Refresh()
                iCount = CShort(iCount + 1)
                objProg.UltraLabel1.Text = "Writing Client Contact " & CStr(iCount) & " of " & rsCliContactCount
                objProg.UltraProgressBar1.Value = iCount
                System.Windows.Forms.Application.DoEvents()
            End While

            MyDataCliContact = MyDataCliContact & vbTab & "<CC/>"

            'Now it is time to write to a file
            OutputStream.WriteLine(MyDataCliContact)

            'Now close the client contacts reader
            rsCliContact.Close()
            rsCliContact = Nothing
            llClientContactCount.Dispose()
        End If

SkipSQLFill:

        fb_DataOK = True
        ' Exit Sub keeps the success path from falling through into the error block.
        Exit Sub

SendClientContact_Error:
        ' The handler does not close the reader or dispose the command opened before the failure.
        fb_DataOK = False
        MsgBox("Error No: " & Err.Number & " " & _
               "Occurred in Sending Client Contact Information. ", MsgBoxStyle.OkOnly, "Error")

    End Sub


#End Region

End Module
