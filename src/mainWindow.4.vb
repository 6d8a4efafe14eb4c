#Region " Imports "

Imports System
Imports System.Security.Cryptography

#End Region

Partial Public Class mainWindow
    Inherits System.Windows.Forms.Form

End Class
