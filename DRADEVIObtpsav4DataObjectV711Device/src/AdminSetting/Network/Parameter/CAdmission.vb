' Holds an admission setting: an enable flag kept as text and a list of filtering address ranges.
' The constructor sets the flag to "False" and creates an empty list. Copy duplicates the list
' through its own Copy, and GetItemByIndex looks up a range by its Index text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission

#Region " Field "
        Private myEnable As String
        Private myAddressRangeList As CFilteringAddressRangeList
#End Region

#Region "Const"
        ''' <summary>
        ''' Public limit of 5 address ranges; no member of this class checks it.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5
#End Region

#Region " Property "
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
            Me.myEnable = "False"
            Me.myAddressRangeList = New CFilteringAddressRangeList
        End Sub

        Public Function Copy() As CAdmission
            Dim objInfo As New CAdmission

            objInfo.Enable = Me.Enable
            objInfo.AddressRangeList = Me.AddressRangeList.Copy

            Return objInfo

        End Function

        Public Function Equals(ByVal objInfo As CAdmission) _
        As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.AddressRangeList.Equals(.AddressRangeList) = False Then Return False
            End With

            Return True
        End Function

#Region "Prop Handler "
        ''' <summary>
        ''' Converts the text flag with VB's implicit String/Boolean conversion: stored "False"
        ''' reads as False, and assigning True stores "True".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Scans the list in order and returns the first range whose Index equals the given text.
        ''' It returns Nothing when no entry matches or the list is empty. For indexes "1", "2",
        ''' "2", asking for "2" returns the second entry.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            Dim item As CFilteringAddressRange = Nothing

            Dim i As Integer = 0

            While i < Me.myAddressRangeList.Count
                If Me.myAddressRangeList.Item(i).Index = _Index Then
                    item = Me.myAddressRangeList.Item(i)
                    Exit While
                End If

                i = i + 1
            End While

            Return item
        End Function

    End Class

End Namespace
