// Version resource of bis.dll: ClsBNA.Open reads FileVersionInfo.GetVersionInfo("bis.dll") from
// the working folder. The functions themselves are in libbis.so.
[assembly: System.Reflection.AssemblyTitle("BIS client library (simulated boards)")]
[assembly: System.Reflection.AssemblyFileVersion("1.40.0.0")]
