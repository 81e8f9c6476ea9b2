' Holds the IPv6 rejection filter as an XML-serializable object: an Enable string that is "On" or
' "Off", plus a list of filtering address ranges. Enable is the form that gets serialized.
' IsEnable is an XmlIgnore Boolean view that converts to and from the two strings. Copy and Equals
' go field by field and hand the list to its own Copy and Equals. GetItemByIndex looks up one
' range in that list by its Index value.
Namespace AdminSetting.Network.Parameter
    ''' <summary>Device.NetworkSetting.IPv6Rejection</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV722.Device.AdminSetting.Network.Parameter")> _
    Public Class CIPv6Rejection

        ''' <summary>
        ''' Starts as "Off", so a new instance reads as disabled and serializes a valid value.
        ''' </summary>
        Private myEnable As String = COMMON_OFF

        ''' <summary>
        ''' Starts as an empty list rather than Nothing, so Copy, Equals and GetItemByIndex can call
        ''' into it on a new instance.
        ''' </summary>
        Private myAddressRangeList As New CFilteringAddressRangeList

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const AddressRangeList_MAX As Integer = 5

        ''' <summary>IPv6 Rejection Filtering Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>Address Range List</summary>
        <System.Xml.Serialization.XmlArrayItem("AddressRange")> _
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
        End Sub


        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CIPv6Rejection
            Dim objNew As CIPv6Rejection
            objNew = New CIPv6Rejection
            With objNew
                .Enable = Enable
                ' Takes the result of the list's own Copy instead of assigning this instance's
                ' list reference.
                .AddressRangeList = AddressRangeList.Copy
            End With
            Return (objNew)
        End Function

        ''' <summary>Equals</summary>
        ''' <returns>True:Equal,False:Unequal</returns>
        Public Overloads Function Equals(ByVal objInfo As CIPv6Rejection) As Boolean
            Dim typData As CIPv6Rejection
            typData = objInfo
            With typData
                ' Compares the raw strings, so an Enable of "" and one of "Off" are unequal here,
                ' even though IsEnable reads both as False.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If AddressRangeList.Equals(.AddressRangeList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>IPv6 Rejection Filtering is "True" or "False"</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading rewrites a Nothing or empty field to "Off" in place, so a later Enable
                ' read or serialization also sees "Off".
                If myEnable = Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' Only an exact "On" reads True. "Off", or any other text such as "Yes", reads
                ' False.
                Return If(myEnable.Equals(COMMON_ON), True, False)
            End Get
            Set(ByVal value As Boolean)
                myEnable = If(value = True, COMMON_ON, COMMON_OFF)
            End Set
        End Property

        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            Dim _Ret As CFilteringAddressRange = Nothing
            ' Scans the list in order and returns the first range whose Index equals the given
            ' value. With duplicate Index values the earlier range wins; when nothing matches or
            ' the list is empty, the result stays Nothing.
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
