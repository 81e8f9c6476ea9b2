' Holds an on/off flag and a polling interval, both as text, for the XML element named
' AutoReceiveCheck. New sets the flag to "On" and the interval to "15". Copy carries both strings
' to a new instance, and Equals compares the flag and then the interval as text. IsEnable, left
' out of the XML, maps the flag to a Boolean through the "On" and "Off" constants.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    '自動受信チェック
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AutoReceiveCheck")> _
    Public Class CAutoReceiveCheck
        '*********************************************************************
        '	メンバ変数宣言
        '*********************************************************************
        Private myEnable As String          '有効/無効
        ''' <summary>
        ''' Equals compares the interval as text, so "15" and "015" count as different values.
        ''' </summary>
        Private myPollingInterval As String 'ポーリング間隔

#Region "定数定義"
        '有効/無効
        Private Const Enable_On = "On"
        ''' <summary>
        ''' These two constants are the only values IsEnable writes; unlike the "True"/"False" flags
        ''' of the neighbouring classes, this flag uses "On"/"Off".
        ''' </summary>
        Private Const Enable_Off = "Off"
#End Region

        '*********************************************************************
        'Property定義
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
        ''' PollingInterval
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PollingInterval() As String
            Get
                PollingInterval = myPollingInterval
            End Get
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            'Enable
            myEnable = Enable_On
            'PollingInterval
            myPollingInterval = "15"
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CAutoReceiveCheck
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CAutoReceiveCheck
            'コピーする
            tmpData = New CAutoReceiveCheck
            ' Both values are immutable strings, so plain assignment makes the copy independent.
            With tmpData
                'Enable
                .Enable = Enable
                'PollingInterval
                .PollingInterval = PollingInterval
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
        Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            ' Early exits keep False; True is set only after both fields match.
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CAutoReceiveCheck

            'Enable設定が異なる場合
            tmpObj = objInfo
            ' The comparison is ordinal and case-sensitive, so "on" differs from "On". objInfo and
            ' both fields of this instance must not be Nothing.
            If Me.Enable.Equals(tmpObj.Enable) = False Then
                Exit Function
            End If
            'PollingInterval設定が異なる場合
            If Me.PollingInterval.Equals(tmpObj.PollingInterval) = False Then
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Text equal to Enable_On under Visual Basic's string = reads as True. "Off", an
                ' empty string, Nothing, or other text such as "True" read as False.
                If myEnable = Enable_On Then
                    IsEnable = True
                Else
                    IsEnable = False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so after any assignment the
                ' getter returns the value last set.
                If value = True Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property
    End Class

End Namespace
