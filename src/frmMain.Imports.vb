Imports Microsoft.Win32
Imports System.Net.NetworkInformation
Imports System.Math


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


End Class
