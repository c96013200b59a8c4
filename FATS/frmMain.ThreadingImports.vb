Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Timers
Imports System.Security.Cryptography


Partial Public Class frmMain
#Region " Windows Form Designer generated code "
    Inherits System.Windows.Forms.Form

#End Region

End Class
