' Turns a Decimal into the Spanish wording of an invoice total. ToSpanish rounds the amount,
' splits it into whole pesos and cents, and chooses the peso phrase. Words breaks the whole part
' into millions, thousands and the rest, calling itself again for the millions. BelowThousand
' spells each group below 1000 using the three word tables.
Imports System.Runtime.CompilerServices

''' <summary>Amounts in Spanish words, as Mexican invoices print them.</summary>
Public Module SpanishAmount

    ''' <summary>
    ''' Index is the value, 0 to 29, because Spanish writes 16 to 29 as single words; index 0 is
    ''' empty so unused parts add nothing.
    ''' </summary>
    Private ReadOnly Units As String() = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", "DIEZ",
        "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISÉIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", "VEINTE",
        "VEINTIÚN", "VEINTIDÓS", "VEINTITRÉS", "VEINTICUATRO", "VEINTICINCO", "VEINTISÉIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' BelowThousand reads Tens only when the value is 30 or more, so indexes 0 to 2 are never
    ''' used.
    ''' </summary>
    Private ReadOnly Tens As String() = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private ReadOnly Hundreds As String() = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    ''' <summary>
    ''' The amount in words with its cents, e.g. 1234.5 gives "MIL DOSCIENTOS TREINTA Y CUATRO
    ''' PESOS 50/100 M.N."; a negative amount starts with "MENOS".
    ''' </summary>
    <Extension>
    Public Function ToSpanish(ByVal dAmount As Decimal) As String
        ' The absolute value is rounded so the sign is added only once, at the end; 2.345 rounds
        ' to 2.35.
        Dim dRounded As Decimal = Math.Round(Math.Abs(dAmount), 2, MidpointRounding.AwayFromZero)
        Dim lWhole As Long = CLng(Math.Truncate(dRounded))
        Dim iCents As Integer = CInt((dRounded - lWhole) * 100D)
        Dim sWords As String
        If lWhole = 0 Then
            sWords = "CERO PESOS"
        ElseIf lWhole = 1 Then
            sWords = "UN PESO"
        Else
            ' An even number of millions takes "DE": 2000000 gives "DOS MILLONES DE PESOS", while
            ' 2000001 gives "DOS MILLONES UN PESOS".
            sWords = Words(lWhole) & If(lWhole Mod 1000000L = 0, " DE PESOS", " PESOS")
        End If
        Return If(dAmount < 0, "MENOS ", "") & sWords & " " & iCents.ToString("00") & "/100 M.N."
    End Function

    ''' <summary>The words of n (1 or more), with the forms used before a noun (UN, VEINTIÚN).</summary>
    Private Function Words(ByVal n As Long) As String
        Dim parts As New List(Of String)
        ' For 1234: no millions, thousands 1 ("MIL"), rest 234 ("DOSCIENTOS TREINTA Y CUATRO").
        Dim lMillions As Long = n \ 1000000L
        Dim lThousands As Long = (n \ 1000L) Mod 1000L
        Dim lRest As Long = n Mod 1000L
        If lMillions > 0 Then parts.Add(If(lMillions = 1, "UN MILLÓN", Words(lMillions) & " MILLONES"))
        If lThousands > 0 Then parts.Add(If(lThousands = 1, "MIL", BelowThousand(CInt(lThousands)) & " MIL"))
        If lRest > 0 Then parts.Add(BelowThousand(CInt(lRest)))
        Return String.Join(" ", parts)
    End Function

    Private Function BelowThousand(ByVal n As Integer) As String
        ' Only exactly 100 is "CIEN"; 150 takes Hundreds(1) and gives "CIENTO CINCUENTA".
        If n = 100 Then Return "CIEN"
        Dim parts As New List(Of String)
        If n >= 100 Then parts.Add(Hundreds(n \ 100))
        Dim r As Integer = n Mod 100
        If r >= 30 Then
            ' For 31: "TREINTA" plus " Y " plus Units(1), giving "TREINTA Y UN".
            parts.Add(Tens(r \ 10) & If(r Mod 10 > 0, " Y " & Units(r Mod 10), ""))
        ElseIf r > 0 Then
            parts.Add(Units(r))
        End If
        Return String.Join(" ", parts)
    End Function

End Module
