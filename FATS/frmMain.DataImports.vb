Imports System, System.Math

Imports System.Array

Imports Microsoft.Win32.Registry

Imports System.Data.OleDb


Imports VB = Microsoft.VisualBasic

Imports FATS.TableConst
Imports FATS.GridConst
Imports FATS.LOV
Imports FATS.FileSystemAPI
Imports System.Drawing.Printing
Imports System.Net.NetworkInformation


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



End Class
