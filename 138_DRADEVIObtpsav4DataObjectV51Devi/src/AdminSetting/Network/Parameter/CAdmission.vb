' Keeps an on/off flag as text plus a CFilteringAddressRangeList for the XML element named
' Admission. New seeds the flag with "False" and an empty list. Copy rebuilds an instance from the
' flag text and the list's own Copy. Equals compares the flag text first and then hands the two
' lists to the list's Equals. IsEnable is a Boolean view over the same field that the XML leaves
' out, and GetItemByIndex looks up one list entry by its Index text.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    '受付
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="Admission")> _
    Public Class CAdmission
        '*********************************************************************
        '		メンバ変数宣言
        '*********************************************************************
        'Enable
        Private myEnable As String

        'AddressRangeList：受付媒体参照テーブル
        Private myAddressRangeList As CFilteringAddressRangeList
#Region "定数定義"
        'AddressRangeList　最大数
        Public Const AddressRangeList_MAX As Integer = 5
#End Region

        '*********************************************************************
        '	Property定義
        '*********************************************************************
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 受付媒体参照テーブル
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                AddressRangeList = myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
        End Property

        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            Me.myEnable = "False"
            ' The list exists from construction on, so Copy, Equals and GetItemByIndex can use it
            ' at once; if AddressRangeList is later set to Nothing, each of them raises
            ' NullReferenceException.
            Me.myAddressRangeList = New CFilteringAddressRangeList
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CAdmission
            Copy = Nothing

            'ローカル変数の宣言
            Dim tmpData As CAdmission
            'コピーする
            tmpData = New CAdmission
            ' The flag string is shared, which is enough because strings are immutable; the list
            ' is taken from AddressRangeList.Copy instead of being assigned by reference.
            With tmpData
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能		: Equals
        '	機能説明: オブジェクトの内容比較
        '	返り値	: True :同じ内容の場合
        '	　　　　: False:異なる内容の場合
        '	引数		: objInfo:比較対象のオブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean

            ' The result stays False on each early exit and becomes True only after both checks
            ' pass.
            Equals = False

            'ローカル変数の宣言
            Dim tmpObj As CAdmission

            'Enable設定が異なる場合
            tmpObj = objInfo
            ' String.Equals is ordinal and case-sensitive, so "False" and "false" differ here
            ' although IsEnable reads both as False. objInfo must not be Nothing, or this read
            ' raises NullReferenceException.
            If Enable.Equals(tmpObj.Enable) = False Then
                Exit Function
            End If
            'AddressRangeList設定が異なる場合
            If Me.AddressRangeList.Equals(tmpObj.AddressRangeList) = False Then
                ' The two lists are compared only by CFilteringAddressRangeList.Equals, and any
                ' difference it reports returns False.
                Exit Function
            End If

            'オブジェクトの解放
            tmpObj = Nothing

            Equals = True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this view out of the XML, so only Enable is written. The getter relies
        ''' on implicit String-to-Boolean conversion: "True" or "False" in any case, or numeric text
        ''' (nonzero is True), convert, while other text such as "On" raises InvalidCastException.
        ''' The setter stores "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                IsEnable = myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        '*********************************************************************
        '	機能		: GetItemByIndex
        '	機能説明: AddressRangeListからIndexに一致するデータを返す
        '	返り値	: CFilteringAddressRangeオブジェクト
        '	引数		: _Index：Index
        '	備考		: 
        '*********************************************************************
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            Dim iCnt As Integer

            ' On an empty list the loop body never runs and the method falls through to return
            ' Nothing.
            For iCnt = 0 To Me.myAddressRangeList.Count - 1
                ' The first entry whose Index matches under Visual Basic's string = wins, so later
                ' entries with a duplicate Index are never returned.
                If Me.myAddressRangeList.Item(iCnt).Index = _Index Then
                    GetItemByIndex = Me.myAddressRangeList.Item(iCnt)
                    Exit Function
                End If
            Next
            GetItemByIndex = Nothing

        End Function

    End Class

End Namespace
