' Holds an enable flag and a list of filtering address ranges, and the constructor creates the
' list. Copy and Equals cover both fields. IsEnable is a Boolean view kept out of the XML.
' GetItemByIndex finds a range by its Index value.
Namespace AdminSetting.Network.Parameter
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
Public Class CAdmission

    Private myEnable As String = "False"
    Private myAddressRangeList As CFilteringAddressRangeList

    ''' <summary>
    ''' This is the limit for the range list. Nothing in this class checks it when ranges are added.
    ''' </summary>
    Public Const AddressRangeList_MAX As Integer = 5

#Region "Property"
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
#End Region
    Public Sub New()
        myAddressRangeList = New CFilteringAddressRangeList
    End Sub

    Public Function Copy() As CAdmission
        Dim Obj As New CAdmission

        'プロパティコピー
        With Obj
            .Enable = Enable
            .AddressRangeList = AddressRangeList.Copy
        End With

        Return Obj
    End Function
    ''' <summary>
    ''' objInfo must not be Nothing. The range lists compare through their own Equals method.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If AddressRangeList.Equals(.AddressRangeList) = False Then Return False

            Return True
        End With
    End Function


    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property

#Region "検索メソッド"
    ''' <summary>
    ''' Reads the field directly, so the list must be non-Nothing. Returns the first range whose
    ''' Index equals _Index, or Nothing when none matches or the list is empty.
    ''' </summary>
    Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
        For i As Integer = 0 To myAddressRangeList.Count - 1
            If myAddressRangeList(i).Index = _Index Then
                Return myAddressRangeList(i)
            End If
        Next
        Return Nothing
    End Function
#End Region

End Class
End Namespace
