' Describes address-based admission filtering: an Enable flag kept as the text "True"/"False" and
' a list of filtering address ranges. IsEnable converts the flag to and from a Boolean and carries
' XmlIgnore, so only the raw text is serialized. GetItemByIndex looks up a range by its Index
' string. Copy and Equals cover only Enable and AddressRangeList.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CAdmission

        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>AddressRangeList</summary>
        Private myAddressRangeList As New CFilteringAddressRangeList
        ''' <summary>AddressRangeList</summary>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property
        ''' <summary>
        ''' AddressRangeList_MAX
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CAdmission
            Dim odData As New CAdmission
            With odData
                .Enable = Me.Enable
                ' The range list is replaced by its own Copy, so ranges are not shared between the
                ' two instances.
                .AddressRangeList = Me.AddressRangeList.Copy
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' objInfo must not be Nothing. Enable is compared ordinally, so "false" and "False"
            ' count as different even though IsEnable reads both as False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.AddressRangeList.Equals(.AddressRangeList) Then Return False
            End With
            Return True
        End Function


#Region "削除予定だがまだ残って動いているので残す"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Enable is a public string that XML or a caller can set to any text. CBool throws
                ' InvalidCastException for text that is neither a Boolean word nor a number.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Scans the range list in order, comparing each Index string with _Index. The first match
        ''' wins, so when indexes repeat the later entries are never returned. Returns Nothing when
        ''' nothing matches or the list is empty.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            For i As Integer = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList(i).Index = _Index Then Return Me.myAddressRangeList(i)
            Next
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
