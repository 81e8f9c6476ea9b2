' Holds an access-permission setting: an enable switch kept as Boolean text and a list of
' filtering address ranges. The constructor gives defaults, and Copy duplicates the switch and
' takes the list from its own Copy. Equals compares the two members in order. GetItemByIndex looks
' up a range in the held list by its Index string.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 認可設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Admission")> _
    Public Class CAdmission
        ''' <summary>
        ''' Holds "True"/"False" text, which IsEnable converts to and from Boolean implicitly.
        ''' </summary>
        Private myEnable As String
        Private myAddressRangeList As CFilteringAddressRangeList

        ''' <summary>
        ''' 有効プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' AddressRangeListプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return (myAddressRangeList)
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property

        Public Const AddressRangeList_MAX As Integer = 5  'IPv4・IPv6を含めた最大数

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts as the text "False", so IsEnable reads False on a new object and Equals has a
            ' non-Nothing string to call String.Equals on.
            myEnable = "False"
            myAddressRangeList = New CFilteringAddressRangeList()
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmission
            Dim objInfo As CAdmission = New CAdmission()

            With objInfo
                .Enable = Me.Enable
                ' The list comes from its own Copy rather than being shared by reference.
                .AddressRangeList = Me.AddressRangeList.Copy
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' objInfo must not be Nothing. Enable is compared as exact text, so "True" and "true"
            ' differ even though IsEnable reads both as True.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.AddressRangeList.Equals(.AddressRangeList) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Relies on implicit String-to-Boolean conversion: "True" gives True and "False"
                ' gives False. Text that is neither a Boolean literal nor a number throws
                ' InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as "True" or "False".
                myEnable = Value
            End Set
        End Property

        '----------------------------------------------------------------------
        '機能：Indexをキーとしてコレクション内オブジェクトを検索し、該当オブジェクトを取得する
        '引数：_Index ： Index
        '戻値：オブジェクト (該当時) / Nothing (非該当時)
        '----------------------------------------------------------------------
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            ' Scans linearly and compares Index as exact strings. The first matching range is
            ' returned, and Nothing is returned when none matches or the list is empty.
            For intIndex As Integer = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList.Item(intIndex).Index = _Index Then
                    Return (Me.myAddressRangeList.Item(intIndex))
                End If
            Next
            Return (Nothing)
        End Function


    End Class

End Namespace
