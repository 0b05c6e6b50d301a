Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following 
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.
<Assembly: AssemblyTitle("ElectroFlo")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyConfiguration("")> 
<Assembly: AssemblyCompany("Example Research Lab")> 
<Assembly: AssemblyProduct("ElectroFlo")> 
<Assembly: AssemblyCopyright("Example Research Lab")> 
<Assembly: AssemblyTrademark("")> 
<Assembly: AssemblyCulture("")> 
<Assembly: ComVisible(False)> 


' Version information for an assembly consists of the following four values:
'
'       Major Version
'       Minor Version 
'       Build Number
'       Revision
'
' You can specify all the values or you can default the Revision and Build Numbers 
' by using the '*' as shown below:
<Assembly: AssemblyVersion("2018.0.0.*")> 
