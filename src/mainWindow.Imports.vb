#Region " Imports "

Imports System
Imports System.Security.Cryptography
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Net.Mail

#End Region

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

#Region "Form designer generated declarations"

#End Region

End Class
