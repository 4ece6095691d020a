Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("NoClone")>
<Assembly: AssemblyDescription("Finds duplicate files and e-mails")>
<Assembly: AssemblyProduct("NoClone")>
<Assembly: AssemblyCopyright("")>
<Assembly: ComVisible(False)>
<Assembly: AssemblyVersion("3.2.5.0")>
<Assembly: AssemblyFileVersion("3.2.5.0")>
<Assembly: InternalsVisibleTo("NoClone.Tests")>
