// Program 2's assembly attributes: its name and version (shown by the About window and the log) and
// log4net reading its configuration from app.config before the first log line.
[assembly: System.Reflection.AssemblyTitle("VelriRen MYOB Live Integration")]
[assembly: System.Reflection.AssemblyProduct("VelriRen MYOB Live Integration")]
[assembly: System.Reflection.AssemblyVersion("1.39.3.0")]
[assembly: log4net.Config.XmlConfigurator()]
