' Keeps an ordered list of CWorkingDay entries on CollectionBase, with typed access, index-wise
' Copy and Equals, and helpers that read the calendar range and pick out one month. The start and
' end helpers read only the first and last entries, so they give the real range only if entries
' were added in date order; nothing here sorts them. GetMonthlySetting filters by comparing text,
' so it depends on Year and Month being stored without padding.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWorkingDaySettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws from the base list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CWorkingDay
            Get
                Return CType(List(index), CWorkingDay)
            End Get
            Set(ByVal Value As CWorkingDay)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CWorkingDay) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CWorkingDay) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWorkingDay)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWorkingDay)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CWorkingDay) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションのコピーを返す
        ''' </summary>
        Public Function Copy() As CWorkingDaySettingCollection
            ' The result holds each element's Copy in the same order, so editing it does not touch
            ' this collection.
            Dim Cln As New CWorkingDaySettingCollection
            For i As Integer = 0 To Me.Count - 1
                Cln.Add(Me.Item(i).Copy)
            Next
            Return Cln
        End Function

        ''' <summary>
        ''' 値が同じかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean
            ' Nothing or a different Count is unequal at once. After that, entries are compared
            ' pairwise at the same index, so order matters.
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' With no entries the range falls back to 1990 through 2089 and months 1 through 12.
        ''' Otherwise the first entry's Year text is parsed, so a Year of "" throws FormatException
        ''' from Convert.ToInt32.
        ''' </summary>
        Public Function GetStartYear() As Integer
            If Me.Count = 0 Then Return 1990
            Return Convert.ToInt32(Me.Item(0).Year)
        End Function
        ''' <summary>
        ''' Reads the last entry, so entries for 2014 and then 2016 give 2016.
        ''' </summary>
        Public Function GetEndYear() As Integer
            If Me.Count = 0 Then Return 2089
            Return Convert.ToInt32(Me.Item(Me.Count - 1).Year)
        End Function
        ''' <summary>
        ''' Reads the first entry's Month, so it belongs to the year GetStartYear returns.
        ''' </summary>
        Public Function GetStartMonth() As Integer
            If Me.Count = 0 Then Return 1
            Return Convert.ToInt32(Me.Item(0).Month)
        End Function
        Public Function GetEndMonth() As Integer
            If Me.Count = 0 Then Return 12
            Return Convert.ToInt32(Me.Item(Me.Count - 1).Month)
        End Function

        ''' <summary>
        ''' 引数の値に一致する設定だけを返す
        ''' </summary>
        Public Function GetMonthlySetting(ByVal year As Integer, ByVal month As Integer) As CWorkingDaySettingCollection
            Dim tmpCollection As New CWorkingDaySettingCollection

            ' Integer.ToString adds no leading zeros, so year 2015 and month 3 match entries
            ' stored as "2015" and "3" but not "03".
            Dim stryear As String = year.ToString
            Dim strmonth As String = month.ToString

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Year.Equals(stryear) = True _
                    AndAlso Me.Item(i).Month.Equals(strmonth) = True Then
                    ' Copies, not the stored entries, go into the result, keeping their original
                    ' order.
                    tmpCollection.Add(Me.Item(i).Copy)
                End If

            Next
            Return tmpCollection
        End Function

    End Class
End Namespace
