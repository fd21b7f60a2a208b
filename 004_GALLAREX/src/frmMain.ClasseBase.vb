Imports GALLAREX_DataLayer
Imports System.Drawing.Printing
Imports UIElement
Imports System.Data.OleDb
Imports LicenseManager
Imports System.Threading

Partial Public Class frmMain

    Inherits GALLAREX.GallarexForm

End Class
