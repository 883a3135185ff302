' General information about the assembly. The window titles read
' "CalviMex " & Version.Major & "." & Version.Minor from AssemblyVersion.

<Assembly: Global.System.Reflection.AssemblyTitle("CalviMex")>
<Assembly: Global.System.Reflection.AssemblyDescription("")>
<Assembly: Global.System.Reflection.AssemblyCompany("")>
<Assembly: Global.System.Reflection.AssemblyProduct("CalviMex")>
<Assembly: Global.System.Reflection.AssemblyCopyright("")>
<Assembly: Global.System.Reflection.AssemblyTrademark("")>

<Assembly: Global.System.Runtime.InteropServices.ComVisible(False)>

<Assembly: Global.System.Reflection.AssemblyVersion("1.0.0.0")>
<Assembly: Global.System.Reflection.AssemblyFileVersion("1.0.0.0")>

' The project's <InternalsVisibleTo> items, written here: with GenerateAssemblyInfo false the SDK emits none.
<Assembly: Global.System.Runtime.CompilerServices.InternalsVisibleTo("dpsfc")>
<Assembly: Global.System.Runtime.CompilerServices.InternalsVisibleTo("CalviMex.Tests")>
