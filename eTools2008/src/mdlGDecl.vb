Option Strict Off
Option Explicit On

''' <summary>
''' Holds the globals shared across the program, the fixed-length record layouts for the data
''' tables, a file-copy helper, the login password check and the data-file picker. gp_GetDBInfo,
''' main and the other routines fill and read these globals directly.
''' </summary>
Module mdlGDecl
	
	' The Help file path and file stored in the application directory
	Public gsHelpFilePath As String
	
	'Default help context id
	Public Const HELP_CONTEXT As Integer = &H1
	Public Const HELP_FINDER As Integer = &HB
	Public Const HELP_PARTIALKEY As Integer = &H105
	''' <summary>
	''' gp_GetDBInfo shows the splash and sets its progress bar to 10 only while this is True. It
	''' starts as True, so the splash appears on the first load of the data file.
	''' </summary>
	Public gs_checksplash As Boolean = True
	
	'Exception message box constant
	Public Const msgInfoOK As Integer = &H40 'value for one button "OK"
	
	'password used to unload or not
	Public gi_password_unload As Integer
	'password was cancelled then set to 1 , or OK then will be 0
	Public gi_PassswordCancel As Short
	
	Public gs_chkViewExp As Boolean
	Public gs_chkViewTime As Boolean
	
	'the file directory of eTools temporary Database
	Public gs_TempDBDir As String
	Public gs_ChkDatabaseExt As String
	
	Public version As Short
	Public major As Short
	Public minor As Short
	
	'get the default Database path
	Public fs_dbdir As String
	
	'for error message
	Public ErrMsg As String
	
	Public gs_formname As String
	
	'used in moveout
	Private li_Version3 As Integer
	
	'use for picklist position
	Public ll_Top As Integer
	Public ll_frmLeft As Integer
	
	''' <summary>
	''' main and gf_ValidateLicKey compare this with gvi_NumOfPaidUsers after a successful license
	''' check, and set gi_ForceLogin when it is larger.
	''' </summary>
	Public gl_NumofEmp As Long
	''' <summary>
	''' main stores here the count of WebUsers rows whose Misc1 starts with ET08. It resets it to 0
	''' after deleting those rows when the count exceeds the paid user limit.
	''' </summary>
	Public gl_BQUsers As Long
	Public gi_chkKey As Integer
	Public fi_ForceLogin As Integer
	''' <summary>
	''' Filled by gp_GetCompanyInfo during main and copied onto the splash's company label. It is
	''' passed to the license, time-lock and registration checks, and gp_ValidateRegistration
	''' refuses to register while it is empty.
	''' </summary>
	Public gs_CoName As String
	
	''' <summary>
	''' Declare binds the kernel32 export directly, and the filter is passed and returned as a
	''' pointer-sized IntPtr.
	''' </summary>
	Public Declare Function SetUnhandledExceptionFilter Lib "kernel32" (ByVal lpTopLevelExceptionFilter As IntPtr) As IntPtr
	'CopyFile as kernel32 gives it (non-zero once copied), over IO.File.Copy, which works on every platform
	Public Function CopyFile(ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal bFailIfExists As Long) As Long
		' bFailIfExists = 0 turns the Win32-style flag into File.Copy's overwrite argument. Both
		' callers in this program pass False (0), so an existing target is overwritten. A failed
		' copy raises an exception instead of returning 0, so a caller only sees 0 if its own
		' error handling leaves its variable unassigned.
		IO.File.Copy(lpExistingFileName, lpNewFileName, bFailIfExists = 0)
		Return 1
	End Function
	
	''' <summary>
	''' Activity record holding ids, codes, a billable flag, three tax rates and a description.
	''' VBFixedString fixes a string's length for VB file I/O such as FilePut and FileGet. It does
	''' not pad or cut the string in memory.
	''' </summary>
	Public Structure AC
		<VBFixedString(31)> Public ActivityID As String
		<VBFixedString(15)> Public ActivityCode As String
		<VBFixedString(15)> Public ActivitySub As String
		Public ActivityBillable As Short
		Public Tax1_Rate As Double
		Public Tax2_Rate As Double
		Public Tax3_Rate As Double
		<VBFixedString(50)> Public ActivityDescription As String
	End Structure
	''' <summary>
	''' Client record whose name, address and contact strings each have a fixed length. ClientMI
	''' takes one character and ClientState takes two.
	''' </summary>
	Public Structure CL
		<VBFixedString(15)> Public ClientID As String
		<VBFixedString(35)> Public ClientCompany As String
		<VBFixedString(35)> Public ClientLName As String
		<VBFixedString(35)> Public ClientFName As String
		<VBFixedString(1)> Public ClientMI As String
		<VBFixedString(35)> Public ClientStreet As String
		<VBFixedString(35)> Public ClientStreet2 As String
		<VBFixedString(30)> Public ClientCity As String
		<VBFixedString(2)> Public ClientState As String
		<VBFixedString(10)> Public ClientZip As String
		<VBFixedString(20)> Public ClientPhone As String
		<VBFixedString(20)> Public ClientFax As String
		<VBFixedString(75)> Public ClientEmail As String
	End Structure
	''' <summary>
	''' Expense code record. ExpCost is a Decimal, while the markup and the three tax rates are
	''' Doubles.
	''' </summary>
	Public Structure EC
		<VBFixedString(31)> Public ExpID As String
		<VBFixedString(15)> Public ExpCode As String
		<VBFixedString(15)> Public ExpSub As String
		<VBFixedString(50)> Public ExpDescription As String
		Public ExpCost As Decimal
		Public ExpMarkup As Double
		Public ExpBillable As Short
		Public Tax1_Rate As Double
		Public Tax2_Rate As Double
		Public Tax3_Rate As Double
	End Structure
	''' <summary>
	''' Expense entry record. ELID, ELMemo, TransactionID and TransNumOld carry no VBFixedString, so
	''' only the attributed strings have a set size in file I/O.
	''' </summary>
	Public Structure EL
		Public ELID As String
		<VBFixedString(15)> Public employeeid As String
		<VBFixedString(21)> Public ProjectID As String
		<VBFixedString(31)> Public ExpID As String
		<VBFixedString(50)> Public ELDescription As String
		Public ELCost As Decimal
		Public ELMarkup As Double
		Public ELBillable As Short
		Public ELChgAmt As Decimal
		Public ELMemo As String
		<VBFixedString(1)> Public ELBilled As String
		Public ELDate As Date
		Public TransactionID As String
		Public ELUnits As Short
		Public TransNumOld As String
		Public ELMemoFlag As Short
		Public ELPosted As Short
		Public ELFlag1 As Short
		Public ELFlag2 As Short
		Public ELFlag3 As Short
		Public ELTax1 As Double
		Public ELTax2 As Double
		Public ELTax3 As Double
		Public ELTaxFlag As Short
		Public Reimbursable As Short
		Public ELPaid As Short
	End Structure
	''' <summary>
	''' Employee record. Only EmpFName also carries MarshalAs ByValTStr with SizeConst 45, which
	''' fixes its length when the structure is marshalled to unmanaged code, not just in VB file
	''' I/O.
	''' </summary>
	Public Structure EV
		<VBFixedString(15)> Public EmployeeID As String
		<VBFixedString(45),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=45)> Public EmpFName As String
		<VBFixedString(1)> Public EmpMI As String
		<VBFixedString(45)> Public EmpLName As String
		<VBFixedString(55)> Public EmpStreet As String
		<VBFixedString(55)> Public EmpStreet2 As String
		<VBFixedString(15)> Public Status As String
		<VBFixedString(45)> Public EmpCity As String
		<VBFixedString(3)> Public EmpState As String
		<VBFixedString(10)> Public EmpZip As String
		<VBFixedString(25)> Public EmpHPhone As String
		<VBFixedString(5)> Public EmpExtension As String
		<VBFixedString(25)> Public EmpHFax As String
		<VBFixedString(75)> Public EmpEmail As String
		Public EmpCostRate As Decimal
		Public EmpBillRate As Decimal
		Public EPFedTax As Short
		Public IsSub As Short
		Public EmpReminderOnOff As Short
		Public EPSSec As Short
		Public EPMCare As Short
		Public EPFuta As Short
		Public EPPension As Short
		Public EPDeferred As Short
		Public EmpAutoDeposit As Short
		Public BQUser As Short
		Public EmpLoadReminder As Short
		Public EmpJobStatus As Short
		Public EmpCompTimeAvailable As Short
		Public StandardHours As Short
		Public SelectionFlag As Short
	End Structure
	''' <summary>
	''' In FS and FSD, every string except FSCounter carries both VBFixedString and MarshalAs
	''' ByValTStr of the same size. Their lengths therefore agree in file I/O and in marshalling.
	''' </summary>
	Public Structure FS
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=10)> Public FSID As String
		<VBFixedString(35),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=35)> Public FSName As String
	End Structure
	Public Structure FSD
		Public FSCounter As String
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=10)> Public FSID As String
		<VBFixedString(31),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=31)> Public ActivityID As String
		Public FSBillRate As Decimal
		Public FSOTMulti As Double
		<VBFixedString(15),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=15)> Public employeeid As String
		Public FSDirectMulti As Double
		<VBFixedString(6),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=6)> Public EGID As String
		<VBFixedString(6),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=6)> Public AGID As String
		Public FSBRMarkup As Double
		Public FSCostRate As Decimal
		Public FSMinHours As Double
	End Structure
	Public Structure PC
		Public ProjectControlID As String 'PrjCtlCounter
		<VBFixedString(21)> Public ProjectID As String 'PrjID
		Public ControlType As Short 'PrjCtlType
		<VBFixedString(21)> Public ControlID As String 'ClientID,TermID,FSID
	End Structure
	Public Structure PR
		<VBFixedString(21)> Public ProjectID As String
		<VBFixedString(10)> Public ProjectCode As String
		<VBFixedString(10)> Public ProjectPhase As String
		<VBFixedString(50)> Public ProjectName As String
		<VBFixedString(15)> Public ClientID As String
		<VBFixedString(15)> Public employeeid As String
		<VBFixedString(10)> Public FSID As String
	End Structure
	''' <summary>
	''' Security record in which ModuleID and EmployeeID key a settings string of up to 255
	''' characters.
	''' </summary>
	Public Structure Sec
		Public ModuleID As Short
		<VBFixedString(15)> Public EmployeeID As String
		<VBFixedString(255)> Public Settings As String
	End Structure
	''' <summary>
	''' GraceDays is kept as a 20-character string rather than a number.
	''' </summary>
	Public Structure TER
		<VBFixedString(32)> Public TermID As String
		<VBFixedString(35)> Public Name As String
		<VBFixedString(20)> Public GraceDays As String
	End Structure
	''' <summary>
	''' Time entry record. Unlike EL, it uses Integer for TransactionID and for its flag and posted
	''' fields.
	''' </summary>
	Public Structure TR
		Public TEID As String
		<VBFixedString(15)> Public employeeid As String
		<VBFixedString(21)> Public ProjectID As String
		<VBFixedString(31)> Public ActivityID As String
		Public TEHours As Double
		<VBFixedString(50)> Public TEDescription As String
		Public TEDate As Date
		Public TEBill As Integer
		Public TEBillRate As Decimal
		<VBFixedString(3)> Public TEBillStatus As String
		Public TEMemo As String
		Public TransactionID As Integer
		Public TECostRate As Decimal
		Public TEXtraWork As Integer
		Public TransNumOld As Integer
		<VBFixedString(50)> Public ProjectName As String
		Public TEOT As Integer
		Public TEMemoExists As Integer
		Public TEFlag1 As Integer
		Public TEFlag2 As Integer
		Public TEFlag3 As Integer
		Public TEPosted As Integer
		Public TETax1 As Double
		Public TETax2 As Double
		Public TETax3 As Double
		Public TETaxFlag As Integer
		Public aHours As Double
	End Structure
	
	Public CTotal_Records As Integer
	Public PTotal_Records As Integer
	Public ATotal_Records As Integer
	Public ETotal_Records As Integer
	Public SFSTotal_Records As Integer
	Public EFSTotal_Records As Integer
	Public PCTotal_Records As Integer
	Public TERTotal_Records As Integer
	Public STotal_Records As Integer
	Public EVTotal_Records As Integer
	Public gi_ExecuteDuringLoad As Short
	''' <summary>
	''' main fills gs_Version, gs_Major and gs_Minor from the running executable's file version
	''' info.
	''' </summary>
	Public gs_Version As String
	Public gs_Major As String
	Public gs_Minor As String
	Public AppPath As String
	Public gs_AutoUpdateFolder As String
	''' <summary>
	''' gp_GetDBInfo builds this for the chosen provider. gp_cnGlobal uses it whenever it is called
	''' without a connect string of its own.
	''' </summary>
	Public gs_ConnectString As String
	Public gl_CursorLocation As Integer
	Public gl_ConnectTimeout As Integer
	Public gl_ConnectMode As Integer
	Public gs_Provider As String
	Public gs_DataProvider As String
	Public gs_InitialCatalog As String
	Public gs_DBUserid As String
	''' <summary>
	''' gp_GetDBInfo reads this from the registry and passes it through DoDecrypt before it goes
	''' into the SQL Server connect string.
	''' </summary>
	Public gs_DBPassword As String
	Public gs_DBPwd As String
	Public gs_ServerName As String
	''' <summary>
	''' gp_GetDBInfo sets this from the database version check. When it is False, main shows a
	''' warning and ends.
	''' </summary>
	Public gb_fileOK As Boolean
	Public objBQInstrumentGlobal As BQInstrument90.clsInstrument
	
	''' <summary>
	''' Returns True when the typed password matches the stored one for UserID, ignoring case.
	''' Exceptions are reported through gp_ExceptionHandler and give False.
	''' </summary>
	Public Function checkLogin(ByVal UserID As String, ByVal tempPassword As String) As Boolean
		
		
		Dim ErrMsg As String
		Dim sRight As String
		Dim lRes As Integer
		Dim usersRights As String
		Dim usersPassword As String
		Dim strTempMsg As String
		Dim tempPosition As Integer
		Dim tempPwd As String
		
		Try
			
			' A non-zero result from gf_getSecuritySettings returns False at once, without the
			' login-failed message. Otherwise the stored text is read from usersRights.
			lRes = gf_getSecuritySettings(0, UserID, usersRights, usersPassword, "")
			
			If lRes <> 0 Then
				'not allowed to use Toolbar
				checkLogin = False
				Exit Function
			Else
				' When usersRights contains "|", only the text before the first bar counts as the
				' password. For example, "abc|XYZ" is compared as "abc". Both sides are
				' upper-cased, so "ABC" also passes.
				tempPosition = usersRights.IndexOf("|")
				If tempPosition <> -1 Then
					tempPwd = usersRights.Substring(0, tempPosition)
					If tempPwd.ToUpper = tempPassword.ToUpper Then
						Dim sChkDown As String
						'get user right for ETools
						sChkDown = usersRights.Remove(0, usersRights.IndexOf("|"))
						
						checkLogin = True
						
					Else
						strTempMsg = "You have entered an invalid User ID or " & vbCrLf
						strTempMsg = strTempMsg & "password. Please re-enter your information," & vbCrLf
						strTempMsg = strTempMsg & "or contact your System Administrator."
						MessageBox.Show(strTempMsg, "Login Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
						checkLogin = False
					End If
				Else
					' Without a bar, the whole usersRights string is taken as the password.
					tempPwd = usersRights
					If tempPwd.ToUpper = tempPassword.ToUpper Then
						checkLogin = True
					Else
						strTempMsg = "You have entered an invalid User ID or " & vbCrLf
						strTempMsg = strTempMsg & "password. Please re-enter your information," & vbCrLf
						strTempMsg = strTempMsg & "or contact your System Administrator."
						MessageBox.Show(strTempMsg, "Login Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
						checkLogin = False
					End If
				End If
				
			End If
			
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, "BillQuick eTools 2008")
			checkLogin = False
		End Try
	End Function
	
	''' <summary>
	''' Shows a file dialog filtered to .mdb files. When chkFile is True, the dialog is titled for
	''' opening and requires an existing file; when False, it is titled for a new file. Returns the
	''' chosen path, or "" when cancelled, and callers treat "" as a cancel.
	''' </summary>
	Public Function displayDialog(ByVal chkFile As Boolean) As String
		
		Dim dialog As New OpenFileDialog
		dialog.Filter = "BillQuick Files(*.mdb)|*.mdb"
		If chkFile = True Then
			dialog.Title = "Open BillQuick Data File"
		Else
			dialog.Title = "New BillQuick Data File"
		End If
		dialog.InitialDirectory = "C:\Program Files\BillQuick 2008"
		dialog.CheckFileExists = chkFile
		dialog.DefaultExt = ".mdb"
		dialog.ShowDialog()
		' DoEvents lets forms repaint after the modal dialog closes, before the receive form is
		' updated.
		Application.DoEvents()
		
		Dim sDBName As String = dialog.FileName
		' On cancel, the receive form's text box falls back to gs_DBDir, while its caption is
		' still built from the empty name.
		If sDBName = "" Then
			frmeToolsReceive.DefInstance.txtBQFile.Text = gs_DBDir
		Else
			frmeToolsReceive.DefInstance.txtBQFile.Text = sDBName
		End If
		
		frmeToolsReceive.DefInstance.Text = "BillQuick eTools (" & sDBName & ")"
		dialog.Dispose()
		Return sDBName
	End Function
End Module
