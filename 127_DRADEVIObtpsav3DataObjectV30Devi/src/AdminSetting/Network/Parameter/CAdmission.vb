' Describes an admission filter: an enable flag stored as "True"/"False" text and a list of
' address ranges. Copy and Equals cover both members, and the list is handled by its own Copy and
' Equals. IsEnable offers the flag as a Boolean, and GetItemByIndex searches the list for a range
' by its Index text.
Namespace AdminSetting.Network.Parameter
<Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> _
Public Class CAdmission
    Private myEnable As String = "False"
    Private myAddressRangeList As New CFilteringAddressRangeList
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Constants
    Public Const AddressRangeList_MAX As Integer = 5

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Public Property AddressRangeList() As CFilteringAddressRangeList
        Get
            Return myAddressRangeList
        End Get
        Set(ByVal Value As CFilteringAddressRangeList)
            myAddressRangeList = Value
        End Set
    End Property
#Region "Add_Ver1.5"
#Region "Copy(), Equals()"
    Public Function Copy() As CAdmission
        'Copy()
        Dim ret As New CAdmission
        With ret
            .Enable = Enable
            ' Goes through the list's own Copy, so the new instance gets its own list object.
            .AddressRangeList = AddressRangeList.Copy
        End With
        Copy = ret
    End Function

    Public Function Equals(ByVal objInfo As CAdmission) As Boolean
        'Equals()
        With objInfo
            If Enable.Equals(.Enable) = False Then
                Equals = False
            ElseIf AddressRangeList.Equals(.AddressRangeList) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
#End Region
#Region "Functions"
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True"/"False" or numeric text; other text raises
            ' InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Matches on each range's Index string, not on its position in the list. Returns the first
    ''' match, or Nothing when none matches, including for an empty list.
    ''' </summary>
    Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
        Dim ret As CFilteringAddressRange
        With myAddressRangeList
            Dim count As Integer
            For count = 0 To .Count - 1
                If CType(.Item(count), CFilteringAddressRange).Index = _Index Then
                    ret = .Item(count)
                    Return ret
                End If
            Next
        End With
        Return Nothing
    End Function
#End Region
#End Region
End Class
End Namespace
