' Holds the admission settings: an enable flag kept as text and a list of filtering address
' ranges, serialized under the XML type name Admission. Enable and IsEnable read and write the
' same field, so XML sees the string while code can use a Boolean. Copy builds a new object and
' takes the list through the list's own Copy. GetItemByIndex and Equals read that same list.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission
        Private myEnable As String = "False"
        Private myAddressRangeList As New CFilteringAddressRangeList
        ''' <summary>
        ''' Upper bound of five address ranges, published for callers; the AddressRangeList property
        ''' accepts a list of any length.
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
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CAdmission
            Dim objInfo As New CAdmission

            With objInfo
                .Enable = Enable
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Linear scan that returns the first range whose Index text equals _Index exactly. It
        ''' returns Nothing when nothing matches or the list is empty.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            For iLoop As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(iLoop).Index = _Index Then
                    Return myAddressRangeList(iLoop)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns at the first member that differs; a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not AddressRangeList.Equals(.AddressRangeList) Then
                    Return False
                End If
            End With

            Return True
        End Function
        ''' <summary>
        ''' Not serialized. The setter stores the text True or False. The getter throws
        ''' InvalidCastException when Enable holds text that CBool cannot read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

    End Class

End Namespace
