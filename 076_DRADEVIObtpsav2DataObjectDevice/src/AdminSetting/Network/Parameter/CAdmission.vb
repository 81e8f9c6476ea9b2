' Holds an on/off switch and a list of address ranges. GetItemByIndex finds a range by its Index
' text. Copy and Equals delegate the list to its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network.Parameter")> _
    Public Class CAdmission

#Region " Const Section "
        ''' <summary>
        ''' Upper bound for AddressRangeList entries; nothing here checks it, and GetItemByIndex and
        ''' Copy handle any count.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5
#End Region

#Region " Field Section "
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created eagerly so Copy, Equals and GetItemByIndex can use it on a fresh instance.
        ''' </summary>
        Private myAddressRangeList As New CFilteringAddressRangeList
#End Region

#Region " Property Section "
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return Me.myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                Me.myAddressRangeList = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "

        Public Function Copy() As CAdmission
            Dim objNew As New CAdmission
            With objNew
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy()
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing; comparing the list contents is left to the list's own
        ''' Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.AddressRangeList.Equals(.AddressRangeList) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region " IsXxx Property Section "
        ''' <summary>
        ''' CBool throws InvalidCastException when Enable holds text that is neither Boolean nor
        ''' numeric.
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsEnable() As Boolean
            Get
                Return CBool(Me.Enable)
            End Get
            Set(ByVal Value As Boolean)
                Me.Enable = CStr(Value)
            End Set
        End Property
#End Region

#Region " GetItemByxxxx Method Section "
        ''' <summary>
        ''' Linear scan through the list's default indexer that returns the first range whose Index
        ''' text equals _Index. It returns Nothing when there is no match or the list is empty.
        ''' Indexes are compared as strings, so "1" does not find a range stored as "01".
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            For i As Integer = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList(i).Index = _Index Then
                    Return Me.myAddressRangeList(i)
                End If
            Next
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
