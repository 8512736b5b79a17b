Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

' Review the values of the assembly attributes

<Assembly: AssemblyTitle("Belrirel Recall Administrator")>
<Assembly: AssemblyDescription("")>
<Assembly: AssemblyCompany("Belrirel")>
<Assembly: AssemblyProduct("Belrirel Recall")>
<Assembly: AssemblyCopyright("")>
<Assembly: AssemblyTrademark("")>

<Assembly: ComVisible(False)>

' The tests open the forms and read the globals.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Belrirel.Tests")>

<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
