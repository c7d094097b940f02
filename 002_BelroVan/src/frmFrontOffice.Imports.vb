Imports Microsoft.VisualBasic.CompilerServices
Imports System.Data.SqlClient

Imports IdParser
Imports BelroVan.SigPlus
Imports BelroVan.Net
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports BelroVan.Shared
Imports BelroVan.VMD
Imports BelroVan.Shared.Services

Imports Autofac
Imports BelroVan.Container

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

End Class
