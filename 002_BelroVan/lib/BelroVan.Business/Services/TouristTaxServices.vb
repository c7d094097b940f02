Imports System.ComponentModel
Imports System.Reflection
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>
''' The rows of one tourist tax rule table (named after the contract type with the prefix
''' TouristTax), each property a column. Deleted rows keep DelInd = 1 and are no longer listed.
''' </summary>
Friend Class TouristTaxTable(Of T As {Class, New})

    Private ReadOnly m_sTable As String = "TouristTax" & GetType(T).Name
    Private ReadOnly m_aColumns As PropertyInfo() = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance) _
        .Where(Function(p) p.CanWrite AndAlso p.Name <> "ID" AndAlso p.Name <> "DelInd").ToArray()
    Private ReadOnly m_oID As PropertyInfo = GetType(T).GetProperty("ID")

    Public Function GetAll() As List(Of T)
        Dim dt As DataTable = DataAccess.Current.Query("SELECT * FROM [" & m_sTable & "] WHERE DelInd = 0 ORDER BY ID")
        Dim l As New List(Of T)
        For Each dr As DataRow In dt.Rows
            Dim o As New T()
            m_oID.SetValue(o, CInt(dr("ID")))
            For Each p As PropertyInfo In m_aColumns
                If Not dr.IsNull(p.Name) Then
                    Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                    p.SetValue(o, Convert.ChangeType(dr(p.Name), target, Globalization.CultureInfo.InvariantCulture))
                End If
            Next
            l.Add(o)
        Next
        Return l
    End Function

    ''' <summary>Inserts the new rows (ID 0; they take their new ID) and updates the others. Rows with no code and no ID are skipped.</summary>
    Public Sub Save(ByVal items As IEnumerable(Of T))
        Dim sCols As String = String.Join(", ", m_aColumns.Select(Function(p) "[" & p.Name & "]"))
        Dim sParams As String = String.Join(", ", m_aColumns.Select(Function(p, i) "@p" & i))
        Dim sSets As String = String.Join(", ", m_aColumns.Select(Function(p, i) "[" & p.Name & "] = @p" & i))
        For Each o As T In items
            Dim iID As Integer = CInt(m_oID.GetValue(o))
            Dim values As New List(Of Object)(m_aColumns.Select(Function(p) p.GetValue(o)))
            If iID = 0 Then
                If String.IsNullOrEmpty(CStr(GetType(T).GetProperty("Code").GetValue(o))) Then Continue For
                m_oID.SetValue(o, DataAccess.Current.Insert("INSERT INTO [" & m_sTable & "] (" & sCols & ") VALUES (" & sParams & ")", values.ToArray()))
            Else
                values.Add(iID)
                DataAccess.Current.Execute("UPDATE [" & m_sTable & "] SET " & sSets & " WHERE ID = @p" & m_aColumns.Length, values.ToArray())
            End If
        Next
    End Sub

    Public Sub Delete(ByVal o As T)
        Dim iID As Integer = CInt(m_oID.GetValue(o))
        If iID <> 0 Then DataAccess.Current.Execute("UPDATE [" & m_sTable & "] SET DelInd = 1 WHERE ID = @p0", iID)
    End Sub
End Class

''' <summary>The ranges of one kind of tourist tax rule.</summary>
Public MustInherit Class TouristTaxRangeService(Of T As {Class, New})
    Private ReadOnly m_oTable As New TouristTaxTable(Of T)

    Public Function GetRanges() As List(Of T)
        Return m_oTable.GetAll()
    End Function

    Public Sub SaveRanges(ByVal ranges As BindingList(Of T))
        m_oTable.Save(ranges)
    End Sub

    Public Sub DeleteRange(ByVal range As T)
        m_oTable.Delete(range)
    End Sub
End Class

''' <summary>Tourist tax by room rate (table TouristTaxRateRange).</summary>
Public Class RateRangeService
    Inherits TouristTaxRangeService(Of RateRange)
End Class

''' <summary>Tourist tax by season (table TouristTaxSeasonRange).</summary>
Public Class SeasonRangeService
    Inherits TouristTaxRangeService(Of SeasonRange)
End Class

''' <summary>Tourist tax by guest age (table TouristTaxAgeRange).</summary>
Public Class AgeRangeService
    Inherits TouristTaxRangeService(Of AgeRange)
End Class

''' <summary>Tourist tax by length of stay (table TouristTaxLOSRange).</summary>
Public Class LosRangeService
    Inherits TouristTaxRangeService(Of LOSRange)
End Class

''' <summary>The exemptions of one kind.</summary>
Public MustInherit Class TouristTaxExemptionService(Of T As {Class, New})
    Private ReadOnly m_oTable As New TouristTaxTable(Of T)

    Public Function GetExemptions() As List(Of T)
        Return m_oTable.GetAll()
    End Function

    Public Sub SaveExemptions(ByVal exemptions As BindingList(Of T))
        m_oTable.Save(exemptions)
    End Sub

    Public Sub DeleteExemption(ByVal exemption As T)
        m_oTable.Delete(exemption)
    End Sub
End Class

''' <summary>Age exemptions (table TouristTaxExemptionAge).</summary>
Public Class AgeExemptionService
    Inherits TouristTaxExemptionService(Of ExemptionAge)
End Class

''' <summary>Personal exemptions (table TouristTaxExemptionPersonal).</summary>
Public Class PersonalExemptionsService
    Inherits TouristTaxExemptionService(Of ExemptionPersonal)
End Class

''' <summary>Maximum-nights exemptions (table TouristTaxExemptionMaxNights).</summary>
Public Class MaxNightsExemptionService
    Inherits TouristTaxExemptionService(Of ExemptionMaxNights)
End Class

''' <summary>The tourist tax settings (table TouristTaxGeneralInfo).</summary>
Public Class TouristTaxGeneralInfoService
    Private ReadOnly m_oRepository As New Global.BelroVan.Data.TouristTaxGeneralInfoRepository

    ''' <summary>The stored settings; new settings in the default order when none are stored.</summary>
    Public Function GetTouristTaxGeneralInfo() As TouristTaxGeneralInfo
        Return If(m_oRepository.GetGeneralInfo(), New TouristTaxGeneralInfo With {.RateOrder = 1, .SeasonOrder = 2, .AgeOrder = 3, .LOSOrder = 4})
    End Function

    ''' <summary>
    ''' Stores the settings. With bRefresh only the accounting code is being changed: the code's
    ''' own texts are kept (the caller reads them back) instead of being overwritten.
    ''' </summary>
    Public Sub SaveTouristTaxGeneralInfo(ByVal info As TouristTaxGeneralInfo, ByVal bRefresh As Boolean)
        If bRefresh AndAlso info.AcctCodeID.HasValue Then
            Dim dt As DataTable = DataAccess.Current.Query("SELECT Description, Description2, Description3 FROM AccountingCode WHERE AcctCodeID = @p0", info.AcctCodeID.Value)
            If dt.Rows.Count > 0 Then
                info.AcctCodeDesc = DataAccess.Field(Of String)(dt.Rows(0), "Description")
                info.AcctCodeDesc2 = DataAccess.Field(Of String)(dt.Rows(0), "Description2")
                info.AcctCodeDesc3 = DataAccess.Field(Of String)(dt.Rows(0), "Description3")
            End If
        End If
        m_oRepository.SaveGeneralInfo(info)
    End Sub
End Class

''' <summary>
''' The night audit's tourist tax rules, read once when the audit starts posting rooms: the
''' settings and the active kinds of ranges in their order, and the exemptions.
''' </summary>
Public Class TouristTaxCalculator
    Public ReadOnly Property GeneralInfo As TouristTaxGeneralInfo
    Public ReadOnly Property RateRanges As List(Of RateRange)
    Public ReadOnly Property SeasonRanges As List(Of SeasonRange)
    Public ReadOnly Property AgeRanges As List(Of AgeRange)
    Public ReadOnly Property LOSRanges As List(Of LOSRange)
    Public ReadOnly Property AgeExemptions As List(Of ExemptionAge)
    Public ReadOnly Property PersonalExemptions As List(Of ExemptionPersonal)
    Public ReadOnly Property MaxNightsExemptions As List(Of ExemptionMaxNights)

    Public Sub New()
        GeneralInfo = New TouristTaxGeneralInfoService().GetTouristTaxGeneralInfo()
        RateRanges = If(GeneralInfo.RateActive, New RateRangeService().GetRanges(), New List(Of RateRange))
        SeasonRanges = If(GeneralInfo.SeasonActive, New SeasonRangeService().GetRanges(), New List(Of SeasonRange))
        AgeRanges = If(GeneralInfo.AgeActive, New AgeRangeService().GetRanges(), New List(Of AgeRange))
        LOSRanges = If(GeneralInfo.LOSActive, New LosRangeService().GetRanges(), New List(Of LOSRange))
        AgeExemptions = New AgeExemptionService().GetExemptions()
        PersonalExemptions = New PersonalExemptionsService().GetExemptions()
        MaxNightsExemptions = New MaxNightsExemptionService().GetExemptions()
    End Sub
End Class
