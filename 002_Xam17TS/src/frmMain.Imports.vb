Imports System.Threading
Imports System.Net.Mail
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

End Class
