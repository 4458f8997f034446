using System.Reflection;

[assembly: AssemblyTitle("Evrolor.Suite.Core")]
