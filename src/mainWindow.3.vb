Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Net.Mail

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

#Region "Form designer generated declarations"

#End Region

End Class
