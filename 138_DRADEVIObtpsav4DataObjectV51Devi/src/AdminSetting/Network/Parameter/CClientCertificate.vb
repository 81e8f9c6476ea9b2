Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' This class has no XmlType attribute, so XmlSerializer uses the class name CClientCertificate
    ''' as its type name, unlike the other classes here.
    ''' </summary>
    Public Class CClientCertificate
        '*********************************************************************
        '		メンバ変数宣言
        '*********************************************************************
        Private myEnable As String      'クライアント証明書
        '********************************************************************
        '定数定義
        '*********************************************************************
        'On/Off
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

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

        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            myEnable = ""
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CClientCertificate
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CClientCertificate
            'コピーする
            tmpData = New CClientCertificate
            With tmpData
                'Enable
                .Enable = Enable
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
        Public Function Equals(ByVal objInfo As CClientCertificate) As Boolean
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CClientCertificate

            'Enable設定が異なる場合
            tmpObj = objInfo
            ' Raw ordinal comparison, so an empty Enable and "Off" differ here although IsEnable
            ' treats both as off.
            If Me.Enable.Equals(tmpObj.Enable) = False Then
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                '初期状態はOff
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    ' An empty or Nothing Enable reads as off and is left as it is, so reading
                    ' IsEnable does not change what Enable returns or what Equals compares.
                    IsEnable = False
                    Exit Property
                End If
                ' Only exactly "On" reads True.
                If Me.myEnable.Equals(COMMON_ON) Then
                    IsEnable = True
                Else
                    IsEnable = False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
