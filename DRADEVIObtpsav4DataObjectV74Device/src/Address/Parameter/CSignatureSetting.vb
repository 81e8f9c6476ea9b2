Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 署名設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SignatureSetting")> _
    Public Class CSignatureSetting

        ''' <summary>
        ''' These are the values stored in Signature. Only the exact text "On" counts as signed in
        ''' IsSignature and SignaturedValue.
        ''' </summary>
        Public Const COMMON_ON As String = "On"     ' On
        Public Const COMMON_OFF As String = "Off"   ' Off

        ''' <summary>
        ''' These are the values of EncryptionLevel, and the only levels the SignaturedValue setter
        ''' accepts.
        ''' </summary>
        Public Const ENC_SHA1 As String = "Sha1"          ' Sha1
        Public Const ENC_SHA256 As String = "Sha256"     ' Sha256

        '==メンバ変数==
        Private mySignature As String                      ' セキュリティ署名
        Private myEncryptionLevel As String                ' SHA1/Sha256

        ''' <summary>
        ''' セキュリティ署名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' SHA1/Sha256
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EncryptionLevel() As String
            Get
                Return myEncryptionLevel
            End Get
            Set(ByVal Value As String)
                myEncryptionLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            mySignature = COMMON_OFF
            myEncryptionLevel = ENC_SHA1
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSignatureSetting

            Dim objInfo As New CSignatureSetting

            With objInfo

                .Signature = Me.Signature
                .EncryptionLevel = Me.EncryptionLevel
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSignatureSetting) As Boolean

            With objInfo

                ' The parsed flag is compared, not the raw text, so "Off", "" and Nothing all
                ' match each other.
                If Not Me.IsSignature.Equals(.IsSignature) Then
                    Return False
                End If

                ' The level matters only while signing is on. Two unsigned settings with different
                ' levels are equal.
                If Me.IsSignature Then

                    If Not Me.EncryptionLevel.Equals(.EncryptionLevel) Then
                        Return False
                    End If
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

            mySignature = COMMON_OFF
            myEncryptionLevel = ENC_SHA1
        End Sub


        <XmlIgnore()> _
        Public Property IsSignature() As Boolean
            Get
                ' Nothing or empty text reads as off, so this getter never throws.
                If (mySignature Is Nothing) OrElse (mySignature.Length = 0) Then
                    Return False
                Else
                    If mySignature.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If

                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySignature = COMMON_ON
                Else
                    mySignature = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property SignaturedValue() As String
            Get
                ' Folds both fields into one value. "On" with "Sha256" gives "Sha256"; any other
                ' Signature gives "Off".
                If (mySignature Is Nothing) OrElse (mySignature.Length = 0) Then
                    Return COMMON_OFF
                Else
                    If mySignature.Equals(COMMON_ON) Then
                        Return myEncryptionLevel
                    Else
                        Return COMMON_OFF
                    End If
                End If
            End Get
            Set(ByVal Value As String)
                ' Matching is case-sensitive. "Off" and unknown text only turn signing off and
                ' keep the last EncryptionLevel, so a later IsSignature = True brings that level
                ' back.
                Select Case (Value)
                    Case CSignatureSetting.COMMON_OFF
                        mySignature = CSignatureSetting.COMMON_OFF
                    Case CSignatureSetting.ENC_SHA1
                        mySignature = CSignatureSetting.COMMON_ON
                        myEncryptionLevel = CSignatureSetting.ENC_SHA1
                    Case CSignatureSetting.ENC_SHA256
                        mySignature = CSignatureSetting.COMMON_ON
                        myEncryptionLevel = CSignatureSetting.ENC_SHA256
                    Case Else
                        mySignature = CSignatureSetting.COMMON_OFF
                End Select
            End Set
        End Property
    End Class
End Namespace
