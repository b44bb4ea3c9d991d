' The tests reach the program's modules, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>
