Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Smime
    ''' </summary>
    Public Class CSmime

#Region "定数"
        'OnOffEnabledOff
        ''' <summary>OnOffEnabled Off</summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        'OnOffEnabledOn
        ''' <summary>OnOffEnabled On</summary>
        Public Const ComOnOffEnabledOn As String = "On"
#End Region

#Region "フィールド"
        Private myEncryption As String
        Private mySignature As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Encryption
        ''' </summary>
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal Value As String)
                myEncryption = Value
            End Set
        End Property

        ''' <summary>
        ''' Signature
        ''' </summary>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Same values as SetDefault. Keep the two in step.
            myEncryption = ComOnOffEnabledOff
            mySignature = ComOnOffEnabledOff
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CSmime
            Dim objCopy As New CSmime

            With objCopy
                .Encryption = Me.Encryption
                .Signature = Me.Signature
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmime) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and neither field on this side may be Nothing.
                If Me.Encryption.Equals(.Encryption) = False Then Return False
                If Me.Signature.Equals(.Signature) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myEncryption = ComOnOffEnabledOff
            mySignature = ComOnOffEnabledOff
        End Sub
#End Region

#Region "アクセサプロパティ"
        ''' <summary>
        ''' 暗号化設定値(On/Off)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableEncryption() As Boolean
            Get
                ' Only an exact match with "On" is True. Any other value, including Nothing or an
                ' empty string, reads as False.
                If myEncryption = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEncryption = ComOnOffEnabledOn
                Else
                    myEncryption = ComOnOffEnabledOff
                End If
            End Set
        End Property

        ''' <summary>
        ''' 署名設定値(On/Off)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSignature() As Boolean
            Get
                If mySignature = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySignature = ComOnOffEnabledOn
                Else
                    mySignature = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
