' The tests reach the program's modules, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

' The name, maker and version that the About box, splash screen, reports and update check show.
<Assembly: System.Reflection.AssemblyTitle("JALNENEX.Cattle.Professional")>
<Assembly: System.Reflection.AssemblyCompany("JALNENEX")>
<Assembly: System.Reflection.AssemblyProduct("JALNENEX.Cattle.Professional")>
<Assembly: System.Reflection.AssemblyCopyright("Copyright © JALNENEX")>
<Assembly: System.Reflection.AssemblyVersion("4.14.4.0")>
<Assembly: System.Reflection.AssemblyFileVersion("4.14.4.0")>
