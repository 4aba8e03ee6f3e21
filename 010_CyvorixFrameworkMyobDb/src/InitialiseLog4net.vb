' Falls back to a log4net configuration embedded in the assembly when the host application has
' configured neither of the library's two named loggers, then notes the fallback through the debug
' logger.
Option Strict On
Option Explicit On

Imports System
Imports System.IO
Imports log4net
Imports log4net.Config

Public Class InitialiseLog4net

    Public Sub Initialise()
        ' If either logger already exists, the host's configuration is left untouched.
        If LogManager.Exists("Cyvorix.Framework.MyobDb.Normal") Is Nothing AndAlso _
            LogManager.Exists("Cyvorix.Framework.MyobDb.Debug") Is Nothing Then

            'configure from defualtc configuration file if calling app hasn't configured logging
            Using defaultLoggingConfig As Stream = Me.GetType.Assembly.GetManifestResourceStream("Cyvorix.Framework.MyobDb.DefaultLog4netConfiguration.xml")
                XmlConfigurator.Configure(defaultLoggingConfig)
            End Using

            Dim logger As ILog = log4net.LogManager.GetLogger("Cyvorix.Framework.MyobDb.Debug")
            logger.Debug("Created MyobDb loggers based on default configuration file.")
        End If
    End Sub
End Class
