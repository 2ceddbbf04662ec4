Imports System
Imports System.Xml.XPath
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports System.Security.Permissions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region

End Class
