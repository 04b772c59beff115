Imports System.Reflection
Imports System.Runtime.InteropServices

' Review the values of the assembly attributes

<Assembly: AssemblyTitle("eTools2008")> 
<Assembly: AssemblyDescription("Ixvitro Information System")> 
<Assembly: AssemblyCompany("Pelvavio Qualities systems")> 
<Assembly: AssemblyProduct("eTools2008")> 
<Assembly: AssemblyCopyright("Copyright © Pelvavio Qualities Systems 2008")> 
<Assembly: AssemblyTrademark("Pelvavio Qualities Systems")> 

<Assembly: CLSCompliant(True)> 

'The following GUID is for the ID of the typelib if this project is exposed to COM

<Assembly: Guid("2D14AA5F-518C-45C4-A8F2-38DDA6CA99C2")> 

' Version information for an assembly consists of the following four values:
'
'      Major Version
'      Minor Version 
'      Build Number
'      Revision
'
' You can specify all the values or you can default the Revision and Build Numbers 
' by using the '*' as shown below:

<Assembly: AssemblyVersion("9.0.18.0")> 
