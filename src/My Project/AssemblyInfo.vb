Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("EasyGraph2")>
<Assembly: AssemblyDescription("Plots and analyses x/y data")>
<Assembly: AssemblyCompany("EasyGraph2")>
<Assembly: AssemblyProduct("EasyGraph2")>
<Assembly: AssemblyVersion("2.1.24.0")>
<Assembly: AssemblyFileVersion("2.1.24.0")>
<Assembly: InternalsVisibleTo("EasyGraph2.Tests")>
