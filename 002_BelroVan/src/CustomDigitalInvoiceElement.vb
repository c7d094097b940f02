' Plain data holder with no logic of its own, storing ids, ordering, a code, an element name and
' its value.
Imports System

Public Class CustomDigitalInvoiceElement
    Public Property AccountingCodeId As Int32
    Public Property SortOrder As Int32
    Public Property Id As Int32
    Public Property Code As String
    Public Property Element As String
    Public Property Value As String
    Public Property IsNumeric As Boolean
    ''' <summary>
    ''' Stored only; nothing here checks Value against this length or against IsNumeric.
    ''' </summary>
    Public Property MaxValueLength As Integer

End Class
