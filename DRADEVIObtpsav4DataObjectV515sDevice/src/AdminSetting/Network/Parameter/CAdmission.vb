' Holds an on/off flag and a filtering address-range list, serialized by XmlSerializer in the
' namespace DataObjectV515s.Device.AdminSetting.Network.Parameter. Enable stores Boolean text,
' which IsEnable converts with CBool and CStr. GetItemByIndex looks up a range by its Index value.
' Copy duplicates the flag text and hands the list to its own Copy, and Equals compares the same
' two values.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Admissionクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAdmission

#Region "Constants Declaration"

        ''' <summary>AddressRangeListの個数</summary>
        Public Const AddressRangeList_MAX As Integer = 5

#End Region

#Region "Properties Declaration"

        ''' <summary>
        ''' Enable プロパティ
        ''' </summary>
        ''' <value>Admisson機能有効無効</value>
        ''' <returns>Admisson機能有効無効</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "False", the text CStr(False) produces, so a new instance reads IsEnable as
        ''' False. If Enable is set to text that CBool cannot parse, such as "On", the IsEnable
        ''' getter throws InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' AddressRangeList プロパティ
        ''' </summary>
        ''' <value>アドレス範囲リスト</value>
        ''' <returns>アドレス範囲リスト</returns>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property
        Private myAddressRangeList As New CFilteringAddressRangeList

#End Region

#Region "Constructor"

        ''' <summary>
        ''' インスタンス初期化処理
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CAdmission
            Dim objInfo As New CAdmission

            With objInfo
                .Enable = Enable
                .AddressRangeList = AddressRangeList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' Enable is compared as text with ordinal String.Equals, so "True" and "true" differ
            ' here even though both read as True through IsEnable. A Nothing argument throws
            ' NullReferenceException.
            With objInfo
                ' Enable
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.AddressRangeList.Equals(.AddressRangeList) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#Region "Property IsEnable"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
#End Region

#Region "GetItemByIndex"
        ''' <summary>
        ''' AddressRangeListからCFilteringAddressRangeを返す。
        ''' </summary>
        ''' <param name="_Index">対象となるCFilteringAddressRangeのIndex</param>
        ''' <returns>対象となるCFilteringAddressRange or Nothing</returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            ' Scans linearly from position 0 and returns the first element whose Index equals the
            ' argument. With duplicates, the earliest one wins: for Indexes "1", "2", "2" and
            ' argument "2", the element at position 1 is returned. An empty list skips the loop
            ' and returns Nothing.
            For i As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(i).Index = _Index Then
                    Return (myAddressRangeList(i))
                End If
            Next
            Return Nothing

        End Function
#End Region
    End Class
End Namespace
