Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SMime設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSmime

        'COMMON_ON_OFFに含まれる部分
        'Offの状態
        Public Const ComOnOffEnabledOff As String = "Off"
        'Onの状態
        Public Const ComOnOffEnabledOn As String = "On"

        ' 暗号化
        Private myEncryption As String

        ' 署名
        Private mySignature As String

        '暗号化
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property

        '署名
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Both switches default to "Off". This type carries no XmlType attribute, so XML uses
            ' the class name as its type name.
            myEncryption = ComOnOffEnabledOff
            mySignature = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmime

            Dim objInfo As New CSmime

            With objInfo
                .Encryption = Me.Encryption
                .Signature = Me.Signature
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmime) As Boolean

            ' Compares the stored text, not the flags. "off" and "Off" both read as disabled, yet
            ' they are unequal here. objInfo and both fields must not be Nothing.
            With objInfo
                ' 暗号化
                If Not Me.Encryption.Equals(.Encryption) Then
                    Return False
                End If

                ' 署名
                If Not Me.Signature.Equals(.Signature) Then
                    Return False
                End If

            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEncryption = ComOnOffEnabledOff
            mySignature = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' 暗号化の有無
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableEncryption() As Boolean
            Get
                ' Only the exact text "On" is true. "on", "True", empty text and Nothing all read
                ' as false, since the VB = operator treats Nothing as an empty string.
                If myEncryption = CSmime.ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back only the two constants, so after this setter the text always matches
                ' one of them.
                If Value = True Then
                    myEncryption = CSmime.ComOnOffEnabledOn
                Else
                    myEncryption = CSmime.ComOnOffEnabledOff
                End If
            End Set
        End Property

        ''' <summary>
        ''' 署名の有無
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableSignature() As Boolean
            Get
                ' Same rule as IsEnableEncryption: only the exact text "On" is true.
                If mySignature = CSmime.ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySignature = CSmime.ComOnOffEnabledOn
                Else
                    mySignature = CSmime.ComOnOffEnabledOff
                End If
            End Set
        End Property

    End Class

End Namespace
