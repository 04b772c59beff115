' Imports client records received as a flat string array into the local Client table. Each record
' is either inserted as a new client or, if the ID already exists, ignored, overwritten or
' overwritten after asking, as the duplicate options on the form decide. fp_ReceiveClientData
' reads MyDataArrayClient in blocks of 34 fields and looks each ID up in dsClient, which is filled
' from Client through OleDbDataAdapter_Cli. It writes each inserted or edited row back through
' that adapter before moving to the next block. Before each write it checks the database for the
' record's term name and currency country, may call fp_AddMissingTerm or fp_AddMissingCurrency,
' and maps those names to IDs through the TERMS and CURRENCY tables of g_dsTC. Progress goes to
' the label and bar of the frmSendReceive passed in, and fb_ReceiveClient reports whether the loop
' finished without an exception.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel


Partial Public Class frmeToolsReceive
    Inherits System.Windows.Forms.Form


    '============================================================
    'Function to Insert or Update Associated Term/Currency
    'Module Level Variables.... = sSQL, MyDataArray(), dRow(), OleDbDataAdapter_xxx, ds,
    'And Sub Recieve data
    '============================================================

    Public Sub fp_ReceiveClientData(ByRef objProg As frmSendReceive)

        Dim cmb As OleDb.OleDbCommandBuilder
        ' One command object is reused for both COUNT queries of every record. Its text and
        ' parameters are reset before each use, and it runs directly on cnGlobal, so that
        ' connection must already be open.
        Dim cCmdObject As OleDb.OleDbCommand = New OleDb.OleDbCommand()
        Dim cdt_NewDate As Date
        Dim lb_AddTerm As Boolean = False
        Dim lb_AddCurrency As Boolean = False
        ' Set once the user presses Cancel in the ask-before-overwrite prompt. It is declared
        ' outside the loop, so every later duplicate in this call is then overwritten without
        ' asking.
        Dim lb_ConfirmUpdate As Boolean = False
        Dim ls_MessageString As String
        Dim ls_ClientID As String
        Dim lo_NewClient As DataRow
        Dim lo_FindRow() As DataRow
        Dim lo_SelectClient() As DataRow
        Dim li_Pos As Integer

        ' Holds MsgBoxResult values, either returned by a prompt or forced by an option button. 0
        ' means no decision to act.
        Dim lo_ReceiveStatus As Short
        ' Index of field 0, the client ID, of the current 34-field block. Field k of the record is
        ' at li_StartRecLoop + k.
        Dim li_StartRecLoop As Integer

        '====Control Objects on sFrmRS
        '   objProg.UltraLabel1
        '   objProg.UltraProgressBar1

        mdlGproc.iCount = 0

        ' iCount, reset just above, counts every 34-field block, including blank ones. It drives
        ' the progress text, the bar and the trimming of the duplicate preview.
        Try

            ' Loads the whole Client table into dsClient as Client1. dsClient is cleared first so
            ' rows from an earlier receive do not remain to be matched or updated again.
            sSQL = "SELECT * FROM Client;"
            OleDbDataAdapter_Cli = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            cmb = New OleDb.OleDbCommandBuilder(OleDbDataAdapter_Cli)
            dsClient.Clear()
            OleDbDataAdapter_Cli.Fill(dsClient, "Client1")

            ' Each iteration handles one record of 34 fields: 0 ID, 1-22 text columns, 23
            ' ClientSince, 24 Joint_Invoice, 25 Email_Invoice, 26 LastUpdated, 27 QBLinkID, 28
            ' term name, 29 currency country, 30-31 taxes, 32 memo and 33 invoice message. With
            ' UBound 67 the loop runs at 0 and 34. The array length must be a multiple of 34; a
            ' short last block indexes past the end and ends the receive through the Catch.
            For li_StartRecLoop = 0 To UBound(MyDataArrayClient) Step 34

                ' Blocks with an exactly empty ID are skipped, but they still advance iCount and
                ' the progress bar. An ID made only of spaces passes this test and is stopped
                ' later at the insert step.
                If MyDataArrayClient(li_StartRecLoop) = "" Then

                Else
                    With cCmdObject
                        .Connection = cnGlobal
                        .CommandType = CommandType.Text
                    End With

                    '============================================================
                    'Check for Associated Term Record in Terms Table in eTools Database
                    '============================================
                    'Does the Term Exist in DB -- DB -- DB -- DB -- DB -- db  --
                    lb_AddTerm = False
                    ' The term name is passed as a positional parameter. OleDb matches ?
                    ' placeholders by order, so the @Name label has no effect on binding.
                    cCmdObject.CommandText = "SELECT COUNT(*) FROM TermsTable WHERE Name=?;"
                    cCmdObject.Parameters.Clear()
                    cCmdObject.Parameters.AddWithValue("@Name", MyDataArrayClient(li_StartRecLoop + 28).Trim())
                    ' With Option Strict Off the scalar is compared late-bound to 0. An empty term
                    ' name never sets lb_AddTerm, and the add itself waits for the duplicate
                    ' decision below, so an ignored duplicate never creates a term.
                    If cCmdObject.ExecuteScalar = 0 And MyDataArrayClient(li_StartRecLoop + 28).Trim.Length > 0 Then
                        lb_AddTerm = True
                        'do not insert term here, ask them later
                    End If

                    '============================================================
                    'Check for Associated Currency Record in CurrencyMultiplier Table in eTools Database
                    '============================================
                    'Does the Currency Exist in CurrencyMultiplier DB -- DB -- DB -- DB -- db  --
                    lb_AddCurrency = False
                    cCmdObject.CommandText = "SELECT COUNT(*) FROM CurrencyMultiplier WHERE Country=?;"
                    cCmdObject.Parameters.Clear()
                    cCmdObject.Parameters.AddWithValue("@Country", MyDataArrayClient(li_StartRecLoop + 29).Trim())
                    ' Same rule for the currency country in field 29: a blank never triggers an
                    ' add, and the add waits for the overwrite decision.
                    If cCmdObject.ExecuteScalar = 0 And MyDataArrayClient(li_StartRecLoop + 29).Trim.Length > 0 Then
                        lb_AddCurrency = True
                        'do not insert currency here, ask them later
                    End If

                    ' gs_Client_CusLabels(0) is the label text used for clients in this progress
                    ' line and in every prompt and notice below.
                    objProg.UltraLabel1.Text = " Reading [" & gs_Client_CusLabels(0) & "] Record " & iCount & " of " & CTotal_Records

                    ' The cleaned ID drives the lookup and the prompts. Single quotes are doubled
                    ' for the DataTable expression, so O'Neil becomes 'O''Neil'.
                    ls_ClientID = gf_CleanString(MyDataArrayClient(li_StartRecLoop))

                    '============================
                    dRowClient = dsClient.Tables("Client1").Select("ClientID='" & ls_ClientID.Trim().Replace("'", "''") & "'")
                    ' Cleared per record so a decision from the previous record is not reused.
                    lo_ReceiveStatus = 0

                    'If Record exist
                    '============================================
                    '=========================================================================================================
                    'To Overwrite
                    '============================================
                    If dRowClient.Length > 0 Then

                        ' Ignore option: the existing client is not touched and no missing term or
                        ' currency is added. Only a notice is appended to txtPreview.
                        If OptClientNO.Checked = True Then
                            li_Pos = 0
                            ' From the second block on, everything before the first Dupe notice is
                            ' dropped. InStr is 1-based and returns 0 when the text is absent, so
                            ' subtracting 1 and clamping gives a 0-based start. For "Header" &
                            ' vbCrLf & "Dupe…", InStr gives 9 and li_Pos becomes 8, so Substring
                            ' keeps the text from Dupe on; with no notice it gives 0 and keeps
                            ' everything.
                            If iCount > 1 Then

                                'Cut out preceeding Notice and Individual Record and those counts from Start Position
                                li_Pos = InStr(txtPreview.Text, "Dupe", CompareMethod.Binary)
                                'Count before
                                li_Pos = Math.Max(li_Pos - 1, 0)
                            End If
                            txtPreview.Text = txtPreview.Text.Substring(li_Pos) & vbCrLf & "Dupe " & gs_Client_CusLabels(0) & " Found at " & iCount & "  --  Ignored!"

                        Else
                            ' Overwrite option: acts as an automatic Yes with no prompt.
                            If OptClientO.Checked = True Then
                                lo_ReceiveStatus = MsgBoxResult.Yes
                            End If

                            ' Ask option, with Yes as the default button. Yes overwrites this
                            ' record, No skips it, and Cancel overwrites this and every later
                            ' duplicate without further prompts.
                            If OptClientABO.Checked Then
                                If lb_ConfirmUpdate = False Then
                                    lo_ReceiveStatus = MsgBox(" Do you want to overwrite " & gs_Client_CusLabels(0) & "ID = " & MyDataArrayClient(li_StartRecLoop).Trim() & vbCrLf & vbCrLf & " NOTE : Press Cancel to Continue without Confirmation", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton1, gs_Client_CusLabels(0) & " OverWriting Confirmation...")
                                    If lo_ReceiveStatus = MsgBoxResult.Cancel Then
                                        lb_ConfirmUpdate = True
                                        lo_ReceiveStatus = MsgBoxResult.Yes
                                    End If
                                Else
                                    lo_ReceiveStatus = MsgBoxResult.Yes
                                End If
                            End If

                            ' Only a Yes reaches the term, currency and row update. No, or no
                            ' option checked, leaves the existing client untouched.
                            If lo_ReceiveStatus = MsgBoxResult.Yes Then
                                ' Reset so the overwrite Yes is not taken as permission to add the
                                ' term.
                                lo_ReceiveStatus = 0
                                If lb_AddTerm = True Then
                                    ' Term options: the first adds nothing, the second adds
                                    ' without asking and the third asks. If none is checked, the
                                    ' status stays 0 and nothing is added.
                                    If OptTermDNCT.Checked = True Then

                                    Else
                                        If OptTermCTI.Checked = True Then
                                            lo_ReceiveStatus = MsgBoxResult.Yes
                                        End If
                                        If OptTermABC.Checked = True Then
                                            ls_MessageString = "The " & gs_Client_CusLabels(0) & " " & ls_ClientID.Trim() & " being copied has an associated Term" & vbCrLf & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Term ?"
                                            lo_ReceiveStatus = MsgBox(ls_MessageString, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating Term ...")
                                        End If
                                    End If
                                    ' fp_AddMissingTerm receives the trimmed term name from field
                                    ' 28.
                                    If lo_ReceiveStatus = MsgBoxResult.Yes Then
                                        fp_AddMissingTerm(MyDataArrayClient(li_StartRecLoop + 28).Trim())
                                    End If
                                End If
                                'End Term Check
                                '==========================================================================================

                                lo_ReceiveStatus = 0
                                ' The currency options follow the same three-way rule as the term
                                ' options, using field 29.
                                If lb_AddCurrency = True Then
                                    If OptCurrencyDNCC.Checked = True Then

                                    Else
                                        If OptCurrencyCCI.Checked = True Then
                                            lo_ReceiveStatus = MsgBoxResult.Yes
                                        End If
                                        If OptCurrencyABC.Checked = True Then
                                            ls_MessageString = "The " & gs_Client_CusLabels(0) & " " & ls_ClientID.Trim() & " being copied has an associated Currency" & vbCrLf & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Currency ?"
                                            lo_ReceiveStatus = MsgBox(ls_MessageString, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating Currency ...")
                                        End If
                                    End If
                                    If lo_ReceiveStatus = MsgBoxResult.Yes Then
                                        fp_AddMissingCurrency(MyDataArrayClient(li_StartRecLoop + 29).Trim())
                                    End If
                                End If

                                '==========================================================================================
                                'Update Associated Client to Client Table in eTools
                                lo_FindRow = dsClient.Tables("Client1").Select("ClientID='" & ls_ClientID.Trim().Replace("'", "''") & "'")

                                ' The edits are grouped between BeginEdit and EndEdit on the first
                                ' matching row. lo_FindRow comes from the same Select as
                                ' dRowClient, so it has at least one element here.
                                lo_FindRow(0).BeginEdit()
                                ' Text columns are always overwritten, even with an empty string, except the
                                ' address columns: a sender that leaves out addresses sends them empty,
                                ' so a blank there keeps the existing local value.
                                lo_FindRow(0)("ClientCompany") = MyDataArrayClient(li_StartRecLoop + 1).Trim() & ""
                                lo_FindRow(0)("ClientFedID") = MyDataArrayClient(li_StartRecLoop + 2).Trim() & ""
                                lo_FindRow(0)("ClientMainSalt") = MyDataArrayClient(li_StartRecLoop + 3).Trim() & ""
                                lo_FindRow(0)("ClientLName") = MyDataArrayClient(li_StartRecLoop + 4).Trim() & ""
                                lo_FindRow(0)("ClientFName") = MyDataArrayClient(li_StartRecLoop + 5).Trim() & ""
                                lo_FindRow(0)("ClientMI") = MyDataArrayClient(li_StartRecLoop + 6).Trim() & ""
                                lo_FindRow(0)("ClientMainPhone") = MyDataArrayClient(li_StartRecLoop + 7).Trim() & ""
                                lo_FindRow(0)("ClientMainExt") = MyDataArrayClient(li_StartRecLoop + 8).Trim() & ""
                                lo_FindRow(0)("ClientMainFax") = MyDataArrayClient(li_StartRecLoop + 9).Trim() & ""
                                lo_FindRow(0)("Status") = MyDataArrayClient(li_StartRecLoop + 10).Trim() & ""
                                lo_FindRow(0)("EmployeeID") = MyDataArrayClient(li_StartRecLoop + 11).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 12).Trim() <> "" Then lo_FindRow(0)("ClientStreet") = MyDataArrayClient(li_StartRecLoop + 12).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 13).Trim() <> "" Then lo_FindRow(0)("ClientStreet2") = MyDataArrayClient(li_StartRecLoop + 13).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 14).Trim() <> "" Then lo_FindRow(0)("ClientCity") = MyDataArrayClient(li_StartRecLoop + 14).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 15).Trim() <> "" Then lo_FindRow(0)("ClientState") = MyDataArrayClient(li_StartRecLoop + 15).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 16).Trim() <> "" Then lo_FindRow(0)("ClientCountry") = MyDataArrayClient(li_StartRecLoop + 16).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 17).Trim() <> "" Then lo_FindRow(0)("ClientZip") = MyDataArrayClient(li_StartRecLoop + 17).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 18).Trim() <> "" Then lo_FindRow(0)("ClientPhone") = MyDataArrayClient(li_StartRecLoop + 18).Trim() & ""
                                If MyDataArrayClient(li_StartRecLoop + 19).Trim() <> "" Then lo_FindRow(0)("ClientFax") = MyDataArrayClient(li_StartRecLoop + 19).Trim() & ""
                                ' Email, mobile and URL are overwritten unconditionally again, so
                                ' a blank sent value clears them.
                                lo_FindRow(0)("ClientEmail") = MyDataArrayClient(li_StartRecLoop + 20).Trim() & ""
                                lo_FindRow(0)("MobileNumber") = MyDataArrayClient(li_StartRecLoop + 21).Trim() & ""
                                lo_FindRow(0)("ClientURL") = MyDataArrayClient(li_StartRecLoop + 22).Trim() & ""

                                ' From here on, optional fields are written only when the sent
                                ' value is non-blank. A blank keeps the stored value on overwrite
                                ' and leaves the column unset on insert.
                                If (MyDataArrayClient(li_StartRecLoop + 23).Trim() & "") <> "" Then
                                    ' The DateTime type converter parses the text using the
                                    ' current culture. Text it cannot parse throws, which aborts
                                    ' the rest of the receive through the Catch.
                                    cdt_NewDate = CDate(TypeDescriptor.GetConverter(cdt_NewDate).ConvertFrom(MyDataArrayClient(li_StartRecLoop + 23).Trim() & ""))
                                    lo_FindRow(0)("ClientSince") = cdt_NewDate
                                End If
                                '================================
                                'Joint_Invoice
                                If (MyDataArrayClient(li_StartRecLoop + 24).Trim() & "") <> "" Then
                                    ' The flag is assigned as text and left for the column to
                                    ' convert to its own type.
                                    lo_FindRow(0)("Joint_Invoice") = MyDataArrayClient(li_StartRecLoop + 24).Trim()
                                End If

                                'Email_Invoice
                                If (MyDataArrayClient(li_StartRecLoop + 25).Trim() & "") <> "" Then
                                    lo_FindRow(0)("Email_Invoice") = MyDataArrayClient(li_StartRecLoop + 25).Trim()
                                End If

                                'QBLinkID
                                If (MyDataArrayClient(li_StartRecLoop + 27).Trim() & "") <> "" Then
                                    ' QBLinkID comes from field 27 and LastUpdated from field 26,
                                    ' so these two are read out of field order.
                                    lo_FindRow(0)("QBLinkID") = MyDataArrayClient(li_StartRecLoop + 27).Trim()
                                End If

                                'LastUpdated
                                If (MyDataArrayClient(li_StartRecLoop + 26).Trim() & "") <> "" Then
                                    ' Same culture-dependent parsing as ClientSince.
                                    cdt_NewDate = CDate(TypeDescriptor.GetConverter(cdt_NewDate).ConvertFrom(MyDataArrayClient(li_StartRecLoop + 26).Trim() & ""))
                                    lo_FindRow(0)("LastUpdated") = cdt_NewDate
                                End If

                                'Term ID
                                lo_SelectClient = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(li_StartRecLoop + 28).Trim().Replace("'", "''") & "'")
                                ' The term name is resolved to TermID through the in-memory TERMS
                                ' table of g_dsTC. When no row matches, TermID keeps its stored
                                ' value.
                                If lo_SelectClient.Length > 0 Then
                                    lo_FindRow(0)("TermID") = lo_SelectClient(0)("TermID")
                                End If

                                'Currency ID
                                lo_SelectClient = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(li_StartRecLoop + 29).Trim().Replace("'", "''") & "'")
                                ' Likewise, the currency country resolves to CurrencyID through
                                ' CURRENCY, and no match leaves CurrencyID unchanged.
                                If lo_SelectClient.Length > 0 Then
                                    lo_FindRow(0)("CurrencyID") = lo_SelectClient(0)("CurrencyID")
                                End If

                                If MyDataArrayClient(li_StartRecLoop + 30).Trim.Length > 0 Then
                                    lo_FindRow(0)("MainServiceTax") = Convert.ToDouble(MyDataArrayClient(li_StartRecLoop + 30) & "")
                                End If
                                If MyDataArrayClient(li_StartRecLoop + 31).Trim.Length > 0 Then
                                    lo_FindRow(0)("MainExpenseTax") = Convert.ToDouble(MyDataArrayClient(li_StartRecLoop + 31) & "")
                                End If
                                ' NoTax is forced to 0 on every received client, whatever the
                                ' local row held.
                                lo_FindRow(0)("NoTax") = 0

                                ' The memo and invoice message are tested trimmed but stored
                                ' untrimmed, which keeps their own spacing and line breaks.
                                If MyDataArrayClient(li_StartRecLoop + 32).Trim.Length > 0 Then
                                    lo_FindRow(0)("ClientMemo") = MyDataArrayClient(li_StartRecLoop + 32) & ""
                                End If
                                If MyDataArrayClient(li_StartRecLoop + 33).Trim.Length > 0 Then
                                    lo_FindRow(0)("MessageOnInvoice") = MyDataArrayClient(li_StartRecLoop + 33) & ""
                                End If
                                ' EndEdit commits the edit to the row so Update sees it as
                                ' Modified. Clearing the array slot only drops this reference.
                                lo_FindRow(0).EndEdit()
                                lo_FindRow(0) = Nothing

                                ' The adapter sends every pending change in Client1 now, one
                                ' record at a time. Rows written before a later failure stay in
                                ' the database, and RejectChanges in the Catch can undo only what
                                ' has not been sent.
                                OleDbDataAdapter_Cli.Update(dsClient.Tables("Client1"))

                            End If 'End Overwrite records

                        End If

                        'Record Does not exist
                        '============================================================================================
                        '===========================================================================================
                    Else

                        ' New-client branch: the term and currency use the same three-way options
                        ' as the overwrite branch, but with no overwrite prompt first.
                        lo_ReceiveStatus = 0
                        If lb_AddTerm = True Then
                            If OptTermDNCT.Checked = True Then

                            Else
                                If OptTermCTI.Checked = True Then
                                    lo_ReceiveStatus = MsgBoxResult.Yes
                                End If
                                If OptTermABC.Checked = True Then
                                    ls_MessageString = "The " & gs_Client_CusLabels(0) & " " & ls_ClientID.Trim() & " being copied has an associated Term" & vbCrLf & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Term ?"
                                    lo_ReceiveStatus = MsgBox(ls_MessageString, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating Term ...")
                                End If
                            End If
                            If lo_ReceiveStatus = MsgBoxResult.Yes Then
                                fp_AddMissingTerm(MyDataArrayClient(li_StartRecLoop + 28).Trim())
                            End If
                        End If
                        'End Term Check
                        '==========================================================================================

                        lo_ReceiveStatus = 0
                        If lb_AddCurrency = True Then
                            If OptCurrencyDNCC.Checked = True Then

                            Else
                                If OptCurrencyCCI.Checked = True Then
                                    lo_ReceiveStatus = MsgBoxResult.Yes
                                End If
                                If OptCurrencyABC.Checked = True Then
                                    ls_MessageString = "The " & gs_Client_CusLabels(0) & " " & ls_ClientID.Trim() & " being copied has an associated Currency" & vbCrLf & "that does not exist in your " & gs_Client_CusLabels(0) & " records." & vbCrLf & vbCrLf & "Would you like to add this Currency ?"
                                    lo_ReceiveStatus = MsgBox(ls_MessageString, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, " Creating Currency ...")
                                End If
                            End If
                            If lo_ReceiveStatus = MsgBoxResult.Yes Then
                                fp_AddMissingCurrency(MyDataArrayClient(li_StartRecLoop + 29).Trim())
                            End If
                        End If


                        ' Catches IDs made only of spaces, which passed the empty test above. Such
                        ' blocks add no client, though a missing term or currency may already have
                        ' been added just before.
                        If MyDataArrayClient(li_StartRecLoop).Trim() <> "" Then

                            'Insert Client Table
                            lo_NewClient = dsClient.Tables("Client1").NewRow()
                            ' The raw trimmed field 0 is stored here, not the gf_CleanString
                            ' result used for the lookup.
                            lo_NewClient("ClientID") = MyDataArrayClient(li_StartRecLoop).Trim() & ""
                            lo_NewClient("ClientCompany") = MyDataArrayClient(li_StartRecLoop + 1).Trim() & ""
                            lo_NewClient("ClientFedID") = MyDataArrayClient(li_StartRecLoop + 2).Trim() & ""
                            lo_NewClient("ClientMainSalt") = MyDataArrayClient(li_StartRecLoop + 3).Trim() & ""
                            lo_NewClient("ClientLName") = MyDataArrayClient(li_StartRecLoop + 4).Trim() & ""
                            lo_NewClient("ClientFName") = MyDataArrayClient(li_StartRecLoop + 5).Trim() & ""
                            lo_NewClient("ClientMI") = MyDataArrayClient(li_StartRecLoop + 6).Trim() & ""
                            lo_NewClient("ClientMainPhone") = MyDataArrayClient(li_StartRecLoop + 7).Trim() & ""
                            lo_NewClient("ClientMainExt") = MyDataArrayClient(li_StartRecLoop + 8).Trim() & ""
                            lo_NewClient("ClientMainFax") = MyDataArrayClient(li_StartRecLoop + 9).Trim() & ""
                            lo_NewClient("Status") = MyDataArrayClient(li_StartRecLoop + 10).Trim() & ""
                            lo_NewClient("EmployeeID") = MyDataArrayClient(li_StartRecLoop + 11).Trim() & ""
                            ' Unlike an overwrite, blank address fields on a new client are stored
                            ' as empty strings.
                            lo_NewClient("ClientStreet") = MyDataArrayClient(li_StartRecLoop + 12).Trim() & ""
                            lo_NewClient("ClientStreet2") = MyDataArrayClient(li_StartRecLoop + 13).Trim() & ""
                            lo_NewClient("ClientCity") = MyDataArrayClient(li_StartRecLoop + 14).Trim() & ""
                            lo_NewClient("ClientState") = MyDataArrayClient(li_StartRecLoop + 15).Trim() & ""
                            lo_NewClient("ClientCountry") = MyDataArrayClient(li_StartRecLoop + 16).Trim() & ""
                            lo_NewClient("ClientZip") = MyDataArrayClient(li_StartRecLoop + 17).Trim() & ""
                            lo_NewClient("ClientPhone") = MyDataArrayClient(li_StartRecLoop + 18).Trim() & ""
                            lo_NewClient("ClientFax") = MyDataArrayClient(li_StartRecLoop + 19).Trim() & ""
                            lo_NewClient("ClientEmail") = MyDataArrayClient(li_StartRecLoop + 20).Trim() & ""
                            lo_NewClient("MobileNumber") = MyDataArrayClient(li_StartRecLoop + 21).Trim() & ""
                            lo_NewClient("ClientURL") = MyDataArrayClient(li_StartRecLoop + 22).Trim() & ""
                            If (MyDataArrayClient(li_StartRecLoop + 23).Trim() & "") <> "" Then
                                cdt_NewDate = CDate(TypeDescriptor.GetConverter(cdt_NewDate).ConvertFrom(MyDataArrayClient(li_StartRecLoop + 23).Trim() & ""))
                                lo_NewClient("ClientSince") = cdt_NewDate
                            End If
                            '================================
                            'Joint_Invoice
                            If (MyDataArrayClient(li_StartRecLoop + 24).Trim() & "") <> "" Then
                                lo_NewClient("Joint_Invoice") = MyDataArrayClient(li_StartRecLoop + 24).Trim()
                            End If

                            'Email_Invoice
                            If (MyDataArrayClient(li_StartRecLoop + 25).Trim() & "") <> "" Then
                                lo_NewClient("Email_Invoice") = MyDataArrayClient(li_StartRecLoop + 25).Trim()
                            End If

                            'QBLinkID
                            If (MyDataArrayClient(li_StartRecLoop + 27).Trim() & "") <> "" Then
                                lo_NewClient("QBLinkID") = MyDataArrayClient(li_StartRecLoop + 27).Trim()
                            End If

                            'LastUpdated
                            If (MyDataArrayClient(li_StartRecLoop + 26).Trim() & "") <> "" Then
                                cdt_NewDate = CDate(TypeDescriptor.GetConverter(cdt_NewDate).ConvertFrom(MyDataArrayClient(li_StartRecLoop + 26).Trim() & ""))
                                lo_NewClient("LastUpdated") = cdt_NewDate
                            End If

                            'Term ID
                            lo_SelectClient = g_dsTC.Tables("TERMS").Select("Name='" & MyDataArrayClient(li_StartRecLoop + 28).Trim().Replace("'", "''") & "'")
                            ' With no matching term or currency, the new row's TermID or
                            ' CurrencyID is left unset.
                            If lo_SelectClient.Length > 0 Then
                                lo_NewClient("TermID") = lo_SelectClient(0)("TermID")
                            End If

                            'Currency ID
                            lo_SelectClient = g_dsTC.Tables("CURRENCY").Select("Country='" & MyDataArrayClient(li_StartRecLoop + 29).Trim().Replace("'", "''") & "'")
                            If lo_SelectClient.Length > 0 Then
                                lo_NewClient("CurrencyID") = lo_SelectClient(0)("CurrencyID")
                            End If

                            If MyDataArrayClient(li_StartRecLoop + 30).Trim.Length > 0 Then
                                lo_NewClient("MainServiceTax") = Convert.ToDouble(MyDataArrayClient(li_StartRecLoop + 30) & "")
                            End If
                            If MyDataArrayClient(li_StartRecLoop + 31).Trim.Length > 0 Then
                                lo_NewClient("MainExpenseTax") = Convert.ToDouble(MyDataArrayClient(li_StartRecLoop + 31) & "")
                            End If
                            lo_NewClient("NoTax") = 0

                            If MyDataArrayClient(li_StartRecLoop + 32).Trim.Length > 0 Then
                                lo_NewClient("ClientMemo") = MyDataArrayClient(li_StartRecLoop + 32) & ""
                            End If
                            If MyDataArrayClient(li_StartRecLoop + 33).Trim.Length > 0 Then
                                lo_NewClient("MessageOnInvoice") = MyDataArrayClient(li_StartRecLoop + 33) & ""
                            End If
                            ' Adding the row marks it as Added, so Update inserts it through the
                            ' command builder's insert command.
                            dsClient.Tables("Client1").Rows.Add(lo_NewClient)
                            OleDbDataAdapter_Cli.Update(dsClient.Tables("Client1"))
                            lo_NewClient = Nothing

                        End If

                    End If

                End If

                ' Refresh and DoEvents let the progress form repaint while the loop runs.
                objProg.Refresh()
                objProg.UltraLabel1.Text = " Reading [" & gs_Client_CusLabels(0) & "] Record " & iCount & " of " & CTotal_Records
                ' The bar shows iCount before it is incremented, so the first block reports 0.
                objProg.UltraProgressBar1.Value = iCount

                System.Windows.Forms.Application.DoEvents()
                ' iCount advances for every block, including skipped and ignored ones.
                iCount = iCount + 1
            Next

            ' Set only when every block was processed without an exception.
            fb_ReceiveClient = True

        Catch ex As Exception

            ' Any exception, whether from SQL, date parsing, number conversion or indexing, stops
            ' the loop at the current record.
            fb_ReceiveClient = False
            ' Discards only in-memory changes that Update has not yet sent, such as a half-edited
            ' row.
            dsClient.Tables("Client1").RejectChanges()

        Finally

            ' The adapter and builder are disposed here, so each call rebuilds them from a fresh
            ' SELECT.
            cmb.Dispose()
            OleDbDataAdapter_Cli.Dispose()
            OleDbDataAdapter_Cli = Nothing

            ' Shown on both success and failure; callers tell the two apart by reading
            ' fb_ReceiveClient.
            objProg.UltraLabel1.Text = "Done!"
            System.Windows.Forms.Application.DoEvents()

        End Try

    End Sub
End Class
