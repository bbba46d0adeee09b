' Declares fields for a partial form class: two OleDb connections, four DataSets, several Boolean
' flags and a public reference to a frmProjekteListe form.
Imports C1.C1Excel
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Graphics

Partial Public Class frmProjekteEingabe
    ''' <summary>
    ''' Class-level Dim makes these fields Private, like the ones marked Private explicitly.
    ''' </summary>
    Dim myConnData As System.Data.OleDb.OleDbConnection
    Dim myConnUserData As System.Data.OleDb.OleDbConnection
    Dim strIDProjekt As String
    Dim intArt As Integer
    Dim dsProjekt As DataSet
    Dim dsProjektDaten As DataSet
    Dim dsProjektZDaten As DataSet
    Dim dsProjektExport As DataSet
    Private bolGesperrt As Boolean
    Private bolHeadclick As Boolean
    Dim strOrg As String
    Private bolFirstTime As Boolean
    ''' <summary>
    ''' Public, so outside code can set it; it stays Nothing until assigned.
    ''' </summary>
    Public aktfrmProjekteListe As frmProjekteListe

End Class
