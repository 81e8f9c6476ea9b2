' Holds one community entry for the XML element named Community: an Index key, a community name
' and an access right, all as text. The two access-right texts are offered as public constants.
' New starts all three fields empty. Copy carries the three strings into a new instance, and
' Equals compares Index, name and access right in that order, stopping at the first difference.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    'Community
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="Community")> _
    Public Class CCommunity
        '*********************************************************************
        '	メンバ変数宣言
        '*********************************************************************
        'Index
        Private myIndex As String
        'CommunityName
        Private myCommunityName As String
        'AccessRight
        Private myAccessRight As String

#Region "定数定義"
        'ReadWrite
        Public Const AccessRight_ReadWrite = "ReadWrite"
        'ReadOnly
        Public Const AccessRight_ReadOnly = "ReadOnly"
#End Region

        '*********************************************************************
        '	Property定義
        '*********************************************************************
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CommunityName() As String
            Get
                CommunityName = myCommunityName
            End Get
            Set(ByVal Value As String)
                myCommunityName = Value
            End Set
        End Property
        ''' <summary>
        ''' アクセス権限
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AccessRight() As String
            Get
                AccessRight = myAccessRight
            End Get
            Set(ByVal Value As String)
                ' Any text is stored as given; a new instance holds an empty string, which matches
                ' neither AccessRight_ReadWrite nor AccessRight_ReadOnly.
                myAccessRight = Value
            End Set
        End Property

        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            'Index
            myIndex = ""
            'CommunityName
            myCommunityName = ""
            'AccessRight
            myAccessRight = ""
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CCommunity
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CCommunity
            'コピーする
            tmpData = New CCommunity
            ' Strings are immutable, so assigning them makes the copy independent of this
            ' instance.
            With tmpData
                'Index
                .Index = Index
                'CommunityName
                .CommunityName = CommunityName
                'AccessRight
                .AccessRight = AccessRight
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
        Public Function Equals(ByVal objInfo As CCommunity) As Boolean
            ' False stays on each early exit; True is set only after all three fields match.
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CCommunity

            'Index設定が異なる場合
            tmpObj = objInfo
            ' String.Equals is ordinal and case-sensitive, so "readonly" and "ReadOnly" count as
            ' different. objInfo, and each of this instance's three fields, must not be Nothing,
            ' or the call raises NullReferenceException.
            If Me.Index.Equals(tmpObj.Index) = False Then
                Exit Function
            End If
            'CommunityName設定が異なる場合
            If Me.CommunityName.Equals(tmpObj.CommunityName) = False Then
                Exit Function
            End If
            'AccessRight設定が異なる場合
            If Me.AccessRight.Equals(tmpObj.AccessRight) = False Then
                ' An entry with a matching Index and name but a different access right still
                ' returns False.
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

    End Class

End Namespace
