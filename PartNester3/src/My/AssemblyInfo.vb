Imports System.Reflection
Imports System.Runtime.CompilerServices

' Company, product and version make the settings folder (Application.CommonAppDataPath), the one
' frmBackupRestore names as ...\PartNester3\PartNester3\1.0.0.0. ProductName is also the root
' element of the settings XML files.
<Assembly: AssemblyTitle("PartNester3")>
<Assembly: AssemblyProduct("PartNester3")>
<Assembly: AssemblyCompany("PartNester3")>
<Assembly: AssemblyCopyright("")>
' clsKeyGen.GetUserName reads the description as the release date, yyyyMMdd.
<Assembly: AssemblyDescription("20260801")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("PartNester3.Tests")>
