Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("welrono")>
<Assembly: AssemblyDescription("收银与进销存管理软件")>
<Assembly: AssemblyCompany("welrono")>
<Assembly: AssemblyProduct("welrono")>
<Assembly: AssemblyCopyright("welrono")>
<Assembly: ComVisible(False)>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("welrono.Tests")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
