/*
 * Starts the Windows Forms application. It registers the default exception handler, applies a skin
 * embedded in the assembly, and restricts connections to TLS 1.2. It then shows a splash dialog
 * whose result decides whether the main form or the configuration form runs. ApplicationClosed
 * flushes trace output and shuts down log4net on exit, and the administrator helpers can relaunch
 * the program elevated.
 */
using Cyvorix.Framework.DefaultExceptionHandler;
using log4net;
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Reflection;
using System.Windows.Forms;

namespace VelriRen.MyobLiveIntegration.Main
{
    public class Main
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        public static void Start(string[] CmdArgs)
        {
            ILog Log = LogManager.GetLogger("VelriRen.MyobIntegration.Core");
            Log.Debug("Setup Cyvorix Default Exception Handler");
            Setup.SetApplicationClass(ApplicationClass.WindowsForms);
            Setup.Register(RegisterWithEventHandler.Thread, DefaultExceptionFlags.Empty);
            Log.InfoFormat("Starting {0} {1} with valid configuration.", BLL.Constants.ApplicationName, Assembly.GetEntryAssembly().GetName().Version.ToString());
            string frmToLoad;

            Log.Debug("Applying Infragistics theme from embedded resource.");

            string skinFileName = "skin.isl";
            // The resource name is this type's namespace plus the file name, giving
            // "VelriRen.MyobLiveIntegration.Main.skin.isl", so the skin must be embedded under
            // exactly that name.
            string skinResourceName = MethodBase.GetCurrentMethod().ReflectedType.Namespace + "." + skinFileName;
            using (Stream skinStream = Assembly.GetExecutingAssembly().GetManifestResourceStream(skinResourceName))
            {
                GUI.Helper.InfragisticsHelper.ApplyInfragisticsStyle(skinStream);
            }

            Log.Debug("Infragistics theme loaded successfully.");
            Application.DoEvents();
            Application.EnableVisualStyles();
            Log.Debug("Visual styles enabled");

            // Assigning Tls12 alone replaces any other enabled protocols for every later
            // ServicePointManager connection in this process.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            var objMain = new GUI.frmSplash();
            // This placeholder is replaced in both branches below before it is used.
            Form objForm = new Form();
            if (objMain.ShowDialog() == DialogResult.OK)
            {
                Log.Debug("Splash screen closed with valid configuration file. Opening main form");
                objForm = new GUI.frmMain();
                // Only the first argument is checked, case-insensitively, so "LOG" also selects
                // log mode and any other value keeps the default mode.
                if (CmdArgs.Length > 0)
                {
                    if (CmdArgs[0].Equals("log", StringComparison.OrdinalIgnoreCase))
                    {
                        ((GUI.frmMain)objForm).FormMode = GUI.frmMain.MainFormModeEnum.Log;
                    }
                }
                
                ((GUI.frmMain)objForm).MyobLicenseDetail = objMain.TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity;
            }
            else
            {
                Log.Debug("Splash screen closed with invalid configuration file.");
                // The splash's test result is handed to the configuration form, which is opened as
                // part of application load.
                objForm = new GUI.frmConfiguration() { IsFromLoadApplication = true, TestErrorMessage = objMain.TestErrorMessage };
            }
            frmToLoad = objForm.GetType().ToString();
            Log.DebugFormat("Launching starting form '{0}'.", objForm.GetType().ToString());

            // The handler is attached before Run, so it fires when the message loop ends.
            Application.ApplicationExit += new EventHandler(ApplicationClosed);

            Application.Run(objForm);

            
        }
        public static void ApplicationClosed(object sender, EventArgs e)
        {
            ILog Log = LogManager.GetLogger("VelriRen.MyobIntegration.Core");
            Log.InfoFormat("{0} Closed.", BLL.Constants.ApplicationName);

            Trace.Flush();
            // Shutdown comes last because loggers stop writing after it.
            LogManager.Shutdown();
        }

        private static void ApplicationStartup()
        {
            if (!IsRunAsAdministrator())
            {
                // The runas verb asks Windows to elevate the new process, and it works only with
                // UseShellExecute set to true.
                var process = new ProcessStartInfo(Assembly.GetExecutingAssembly().CodeBase)
                {
                    UseShellExecute = true,
                    Verb = "runas"
                };

                try
                {
                    Process.Start(process);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Sorry, this application must be run as Administrator.", "Fixed Asset Manager", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                // The current process is killed whether or not the elevated start succeeded, so a
                // non-administrator instance never continues.
                var currentProcess = Process.GetCurrentProcess();
                currentProcess.Kill();
            }
        }
        private static bool IsRunAsAdministrator()
        {
            System.Security.Principal.WindowsIdentity wi = System.Security.Principal.WindowsIdentity.GetCurrent();
            System.Security.Principal.WindowsPrincipal wp = new System.Security.Principal.WindowsPrincipal(wi);

            return wp.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator);
        }
    }
}
