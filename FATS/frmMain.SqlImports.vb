Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports Microsoft.VisualBasic


Imports System.Drawing.Printing

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

End Class
