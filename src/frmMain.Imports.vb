Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters.Soap.SoapFormatter
Imports System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
Imports Microsoft.Win32
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports dtSearch.Engine

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

End Class
