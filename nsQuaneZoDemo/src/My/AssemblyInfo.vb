' The program's name and version, which ? > Informazioni su ... shows.
<Assembly: System.Reflection.AssemblyProduct("QuaneZoDemo")>
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
