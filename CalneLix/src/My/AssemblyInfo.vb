Imports System.Reflection
Imports System.Runtime.CompilerServices

' ProductName is the root element of the settings XML files and part of the settings folder path.
<Assembly: AssemblyTitle("CalneLix")>
<Assembly: AssemblyProduct("CalneLix")>
<Assembly: AssemblyCompany("CNCSuite")>
<Assembly: AssemblyCopyright("")>
' clsKeyGen.GetUserName reads the description as the release date, yyyyMMdd.
<Assembly: AssemblyDescription("20260801")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("CalneLix.Tests")>
