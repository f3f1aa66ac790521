Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Net.Mail

Imports Neodynamic.WinControls

Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

End Class
