' Program 1's assembly attributes: its name and version (shown by the About window and the log) and
' log4net reading its configuration from app.config.
<Assembly: System.Reflection.AssemblyTitle("VelriRen MYOB Integration")>
<Assembly: System.Reflection.AssemblyProduct("VelriRen MYOB Integration")>
<Assembly: System.Reflection.AssemblyVersion("2.7.0.7")>
<Assembly: log4net.Config.XmlConfigurator()>
