' Holds an admission filter: an enable flag kept as a Boolean-style string and a list of address
' ranges. IsEnable converts between that string and a Boolean with CBool and CStr. GetItemByIndex
' looks up one range in the list by its Index value. Copy delegates the list to its own Copy, and
' Equals delegates it to its own Equals.
Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlType("Admission")> _
Public Class CAdmission

        ''' <summary>
        ''' Public limit value of 5; no member of this class enforces it.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5

#Region "構造体"

        '----------------------------------------------------------------
        'Description:有効情報
        '----------------------------------------------------------------
        Private myEnable As String = Boolean.FalseString
        'CAdmission.Enableプロパティ
        Public Property Enable() As String
            Get
                ' Defaults to Boolean.FalseString, "False". The text must stay convertible by
                ' CBool, or IsEnable will fail on read.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        '----------------------------------------------------------------
        'Description:CFilteringAddressRangeListリスト情報
        '----------------------------------------------------------------
        Private myAddressRangeList As New CFilteringAddressRangeList
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property

#End Region

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub

        ''' <summary>コピーメソッド</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmission
            ' Enable is assigned directly, while the range list goes through
            ' CFilteringAddressRangeList.Copy, so its duplication follows that class's rules.
            Dim retObj As New CAdmission

            With retObj
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy
            End With

            Return retObj
        End Function

        ''' <summary>比較メソッド</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同一:true 異なる:False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' Enable is compared ordinally and case-sensitively, so "True" and "true" differ here
            ' even though IsEnable reads both as True. objInfo must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.AddressRangeList.Equals(.AddressRangeList) Then Return False
            End With

            Return True
        End Function

        ''' <summary>有効情報取得</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case and numeric text: "0" gives False
                ' and "5" gives True. Text such as "On" throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so writing through IsEnable always
                ' stores a value CBool can read back.
                myEnable = CStr(value)
            End Set
        End Property

        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            ' Linear scan in list order that returns the first range whose Index equals _Index. If
            ' none matches, including when the list is empty, the function returns Nothing.
            For cnt As Integer = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList.Item(cnt).Index = _Index Then
                    Return Me.myAddressRangeList.Item(cnt)
                End If
            Next
            '見つからなかった場合
            Return Nothing
        End Function

    End Class
End Namespace
