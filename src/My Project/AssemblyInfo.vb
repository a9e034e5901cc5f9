Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("base")>
<Assembly: AssemblyProduct("base")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("base.Tests")>
