' Program 2's windows: the version the splash and the configuration window show, and the tests that
' open the windows and press their controls.
<Assembly: System.Reflection.AssemblyVersion("1.39.3.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("VelriRenMyobLiveIntegrationGUI.Tests")>
