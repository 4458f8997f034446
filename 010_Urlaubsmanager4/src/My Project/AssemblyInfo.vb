' The program's name and version. The version is the lowest that Program.LaunchUM4 lets a client
' start with (MinClientVersion), which it stores as the database's MIN_CLIENT_VERSION.
<Assembly: System.Reflection.AssemblyTitle("UrlaubsManager 4")>
<Assembly: System.Reflection.AssemblyProduct("UrlaubsManager 4")>
<Assembly: System.Reflection.AssemblyCompany("EvroLor Solutions")>
<Assembly: System.Reflection.AssemblyCopyright("Copyright © EvroLor Solutions")>
<Assembly: System.Reflection.AssemblyVersion("4.0.158.0")>
<Assembly: System.Reflection.AssemblyFileVersion("4.0.158.0")>
