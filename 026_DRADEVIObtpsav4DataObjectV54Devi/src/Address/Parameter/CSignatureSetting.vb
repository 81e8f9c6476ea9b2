Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' シグネチャ設定を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SignatureSetting")> _
    Public Class CSignatureSetting

#Region "定数"
        ''' <summary>On/Off共通 ON値 </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>On/Off共通 OFF値 </summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>暗号化レベル SHA-1 </summary>
        Public Const ENC_SHA1 As String = "Sha1"
        ''' <summary>暗号化レベル SHA-256 </summary>
        Public Const ENC_SHA256 As String = "Sha256"
#End Region

#Region "フィールド"
        ''' <summary>
        ''' Only the exact value COMMON_ON counts as signed. Any other text, including Nothing,
        ''' reads as unsigned.
        ''' </summary>
        Private mySignature As String
        ''' <summary>
        ''' Stays as it is while Signature is off, so an old level survives a switch from on to off
        ''' and back to on.
        ''' </summary>
        Private myEncryptionLevel As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' シグネチャ設定値(On/Off/Sha1/Sha256)
        ''' </summary>
        ''' <remarks>こちらの設定値を更新しても、保持している暗号化レベルの設定値は更新を行わない</remarks>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号化レベル設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EncryptionLevel() As String
            Get
                Return myEncryptionLevel
            End Get
            Set(ByVal Value As String)
                myEncryptionLevel = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        '''  <para>2012/11/09 初版作成</para>
        ''' </history>
        Public Sub New()
            ' Same values as SetDefault. Keep the two in step.
            mySignature = COMMON_OFF
            myEncryptionLevel = ENC_SHA1
        End Sub

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたインスタンス</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  <para>2012/07/16 初版作成</para>
        ''' </history>
        Public Function Copy() As CSignatureSetting
            Dim objCopy As New CSignatureSetting

            With objCopy
                .Signature = Me.Signature
                .EncryptionLevel = Me.EncryptionLevel
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  <para>2012/07/16 初版作成</para>
        ''' </history>
        Public Function Equals(ByVal objInfo As CSignatureSetting) As Boolean
            With objInfo
                ' Comparing IsSignature rather than the raw text makes "Off", "" and Nothing all
                ' equal to one another.
                If Me.IsSignature.Equals(.IsSignature) = False Then Return False
                If Me.IsSignature = True Then
                    If Me.EncryptionLevel.Equals(.EncryptionLevel) = False Then Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            mySignature = COMMON_OFF
            myEncryptionLevel = ENC_SHA1
        End Sub
#End Region

#Region "アクセサプロパティ"
        ''' <summary>
        ''' Signature項目がシグネチャ「あり」を表すか
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSignature() As Boolean
            Get
                ' Nothing or an empty string reads as unsigned instead of throwing.
                If mySignature Is Nothing OrElse mySignature.Length = 0 Then
                    Return False
                ElseIf mySignature.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get

            Set(ByVal value As Boolean)
                ' A Boolean setter writes only COMMON_ON or COMMON_OFF and leaves the encryption
                ' level untouched.
                If value Then
                    mySignature = COMMON_ON
                Else
                    mySignature = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 機種仕様のシグネチャ値
        ''' </summary>
        <XmlIgnore()> _
        Public Property SignaturedValue() As String
            Get
                ' Collapses the two fields into one value: "Off" when unsigned, otherwise the
                ' stored level, for example "Sha256".
                If mySignature Is Nothing OrElse mySignature.Length = 0 Then
                    Return COMMON_OFF
                ElseIf mySignature.Equals(COMMON_ON) Then
                    Return myEncryptionLevel
                End If

                Return COMMON_OFF
            End Get

            Set(ByVal value As String)
                Select Case value
                    ' Turning the signature off keeps the previous encryption level.
                    Case COMMON_OFF
                        mySignature = COMMON_OFF

                    Case ENC_SHA1
                        mySignature = COMMON_ON
                        myEncryptionLevel = ENC_SHA1

                    Case ENC_SHA256
                        mySignature = COMMON_ON
                        myEncryptionLevel = ENC_SHA256

                    ' An unrecognised value turns the signature off and keeps the stored level.
                    ' For example, "Sha512" gives Signature "Off".
                    Case Else
                        mySignature = COMMON_OFF
                End Select
            End Set
        End Property
#End Region
    End Class
End Namespace
