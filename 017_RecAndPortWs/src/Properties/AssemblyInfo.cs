using System.Reflection;

// Read back by GetWebVersionBl (/version).
[assembly: AssemblyTitle("RecAndPortWs")]
[assembly: AssemblyProduct("RecAndPortWs")]
[assembly: AssemblyCopyright("")]
[assembly: AssemblyVersion("1.0.0.0")]
[assembly: AssemblyFileVersion("1.0.0.0")]
