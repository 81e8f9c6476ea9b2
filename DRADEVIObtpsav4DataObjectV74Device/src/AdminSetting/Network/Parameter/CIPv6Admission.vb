' Models the IPv6 admission filter as an "On"/"Off" Enable string plus a list of address ranges.
' XmlSerializer writes Enable and AddressRangeList, while IsEnable gives a Boolean view and
' GetItemByIndex finds a range by its Index key. Copy and Equals go through
' CFilteringAddressRangeList and, below it, CFilteringAddressRange.
Namespace AdminSetting.Network.Parameter
    ''' <summary>Device.NetworkSetting.IPv6Admission</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CIPv6Admission
        Private myEnable As String

        Private myAddressRangeList As CFilteringAddressRangeList

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Bound of 5 ranges exposed to callers. CFilteringAddressRangeList.Add does not check it,
        ''' so the code that fills the list keeps the count within it.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Each range is written as an AddressRange element, not under its FilteringAddressRange
        ''' type name.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("AddressRange")> _
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Defaults give a disabled filter with an empty, non-Nothing list, which Copy, Equals
            ' and GetItemByIndex dereference.
            myEnable = COMMON_OFF

            myAddressRangeList = New CFilteringAddressRangeList
        End Sub


        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CIPv6Admission
            Dim objNew As CIPv6Admission
            objNew = New CIPv6Admission
            With objNew
                .Enable = Enable
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CIPv6Admission) As Boolean
            Dim typData As CIPv6Admission
            typData = objInfo
            With typData
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                ' The list comparison is positional, so the same ranges in another order make the
                ' two settings unequal.
                If AddressRangeList.Equals(.AddressRangeList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>IPv6 Admission Filtering is "True" or "False"</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A Nothing or empty Enable is stored back as "Off" before the test, so this
                ' getter can change the field.
                If myEnable = Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                Return If(myEnable.Equals(COMMON_ON), True, False)
            End Get
            Set(ByVal value As Boolean)
                myEnable = If(value = True, COMMON_ON, COMMON_OFF)
            End Set
        End Property

        ''' <summary>
        ''' A linear scan returns the first range whose Index matches by VB string "=", so later
        ''' duplicates are never returned and no match gives Nothing. With Indexes "1", "2", "2",
        ''' asking for "2" returns the item at position 1. Because VB "=" treats Nothing and ""
        ''' alike, an empty key matches a range whose Index is Nothing.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            Dim _Ret As CFilteringAddressRange = Nothing
            For ii As Integer = 0 To myAddressRangeList.Count - 1
                If (myAddressRangeList.Item(ii).Index = _Index) Then
                    _Ret = myAddressRangeList.Item(ii)
                    Exit For
                End If
            Next
            Return _Ret
        End Function
    End Class
End Namespace
