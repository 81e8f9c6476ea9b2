Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SMime設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SMimeSetting")> _
    Public Class CSMimeSetting

        Public Const ADDRESSTYPE_ABBR As String = "Abbr" 'Abbr
        Public Const ADDRESSTYPE_PROGRAM As String = "Program" 'Program

        ' Addressタイプ
        Private myAddressType As String
        ' No
        Private myAddressNo As String
        ' 証明書サイズ
        Private myCertSize As String
        ' 証明書
        Private myCertData As Byte()
        ' アドレス種別
        Private myAddressKind As String

        'Addressタイプ
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        'No
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        ' 証明書サイズ
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        '証明書Data
        Public Property CertData() As Byte()
            Get
                Return myCertData
            End Get
            Set(ByVal Value As Byte())
                myCertData = Value
            End Set
        End Property

        'アドレス種別
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = Nothing
            ' AddressKind starts as "Public", not empty. It is copied, but Equals ignores it.
            myAddressKind = "Public"
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMimeSetting

            Dim objInfo As New CSMimeSetting

            With objInfo
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                ' Assigns the same byte array, so the copy and the original share it. Changing
                ' bytes in one shows in the other; replacing the array does not.
                .CertData = Me.CertData
                .AddressKind = Me.AddressKind
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSMimeSetting) As Boolean

            ' Compares type, number and size as text and the certificate byte by byte; AddressKind
            ' is left out. objInfo and the three string fields must not be Nothing.
            With objInfo
                'Addressタイプ
                If Not Me.AddressType.Equals(.AddressType) Then
                    Return False
                End If

                'No
                If Not Me.AddressNo.Equals(.AddressNo) Then
                    Return False
                End If

                '証明書サイズ
                If Not Me.CertSize.Equals(.CertSize) Then
                    Return False
                End If

                ' 証明書
                If IsNothing(Me.CertData) = True Then
                    ' Nothing equals only Nothing. An empty array does not equal Nothing.
                    If IsNothing(.CertData) = False Then
                        Return False
                    End If
                Else
                    If IsNothing(.CertData) = True Then
                        Return False
                    End If

                    ' Lengths are checked first so the loops below cannot run past either array.
                    ' The CertSize text is not checked against this length.
                    If Me.CertData.Length <> .CertData.Length Then
                        Return False
                    End If

                    For i As Integer = 0 To Me.CertData.Length - 1
                        If Me.CertData(i) <> .CertData(i) Then
                            Return False
                        End If
                    Next

                    For i As Integer = 0 To .CertData.Length - 1
                        If Me.CertData(i) <> .CertData(i) Then
                            Return False
                        End If
                    Next
                End If

            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

    End Class
End Namespace
