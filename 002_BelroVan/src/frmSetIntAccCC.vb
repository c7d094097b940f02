' Declares state for a Windows Form: five event-capable buttons, nine untyped lists, three string
' constants and one DataTable, with no behaviour defined here.
Imports System.Data.SqlClient
Imports BelroVan.Enterprise
Imports BelroVan.Controls
Imports BelroVan.Communications
Imports Autofac
Imports BelroVan.Container
Imports BelroVan.Plugins
Imports BelroVan.Shared

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region

#Region "   Windows Form Designer generated code    "

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these buttons through Handles clauses.
    ''' </summary>
    Friend WithEvents btnGETVER As System.Windows.Forms.Button
    Friend WithEvents btnRESET As System.Windows.Forms.Button
    Friend WithEvents btnREBOOT As System.Windows.Forms.Button
    Friend WithEvents btnDIAG As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button

#End Region

    ''' <summary>
    ''' ArrayList stores items as Object, so reads need casts and type mismatches appear only at run
    ''' time.
    ''' </summary>
    Private marrDirCodes As ArrayList
    Private marrIntCodes As ArrayList
    Private marrLocCodes As ArrayList
    Private marrLonCodes As ArrayList
    Private marrTolCodes As ArrayList
    Private marrAdmCodes As ArrayList
    Private marrLosCodes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrPinPads As ArrayList

    ''' <summary>
    ''' Const values are fixed at compile time.
    ''' </summary>
    Private Const csPortDesc As String = "Credit Card"
    Private Const csDevType As String = "CC"
    Private Const csIntNum As String = "3"

    ''' <summary>
    ''' Starts as Nothing until something assigns a table.
    ''' </summary>
    Private mdtCCLane As DataTable


End Class
