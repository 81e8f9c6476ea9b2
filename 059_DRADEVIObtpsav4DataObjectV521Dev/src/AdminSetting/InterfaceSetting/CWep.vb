' Holds wireless encryption settings: an enable flag, a string naming the key in use, and a
' CKeyList of keys. Copy assigns the strings and makes a deep copy of the list through
' CKeyList.Copy, so the copy's keys are independent of the source's. Equals compares the two
' strings, then the lists position by position through CKeyList.Equals. UseKey is not checked
' against the list's entries, so it can name a key that is not present.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

#Region "メンバー変数"
        'Enable
        Private myEnable As String = ""

        '使用キー
        Private myUseKey As String = ""

        'キーリスト
        Private myKeyList As New CKeyList
#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 使用キー
        ''' </summary>
        ''' <value>使用キー</value>
        ''' <returns>使用キー</returns>
        Public Property UseKey() As String
            Get
                ' Stored unchecked; nothing ties this value to an Index in KeyList.
                Return myUseKey
            End Get
            Set(ByVal Value As String)
                myUseKey = Value
            End Set
        End Property

        ''' <summary>
        ''' キーリスト
        ''' </summary>
        ''' <value>キーリスト</value>
        ''' <returns>キーリスト</returns>
        Public Property KeyList() As CKeyList
            Get
                ' Returns the held list itself, so keys added through it become part of this
                ' object's Copy and Equals.
                Return myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                ' Accepting Nothing here makes Copy and Equals throw, since both call into
                ' KeyList.
                myKeyList = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値を設定(必要なし)
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWep
            'あたらしいインスタンスの生成
            Dim objNew As New CWep

            'メンバー変数をコピー
            With objNew
                'Enable
                .Enable = Me.Enable
                '使用キー
                .UseKey = Me.UseKey
                'キーリスト
                .KeyList = Me.KeyList.Copy()
            End With

            'インスタンスを返す
            Return objNew
        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
            '等価性チェックの操作

            With objInfo
                '各メンバーを比較
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    ' An argument of Nothing throws at this first member access.
                    Return False
                End If
                '使用キー
                If Not Me.UseKey.Equals(.UseKey) Then
                    Return False
                End If
                'キーリスト
                If Not Me.KeyList.Equals(.KeyList) Then
                    ' Resolves to CKeyList.Equals: lists with the same keys in a different order
                    ' compare unequal, and a Nothing list in objInfo gives False.
                    Return False
                End If
            End With

            ' Reached when both strings and the key lists matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
