Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports DataGridExLib.DataGridEx
Imports DataGridExLib.DataGridTextBoxColumnEx
Imports DataGridExLib
Imports RichTextBoxExLib
Imports SearchTreeLib.SearchTreeEvents
Imports System.Management
Imports SearchTreeLib
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

End Class
