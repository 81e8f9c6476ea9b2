' Carries one S/MIME certificate record as four text fields for XML serialization, and offers a
' clone and an ordinal field-wise comparison. The XmlType attribute sets only the XML namespace,
' so the serializer keeps the class name as the type name. The constructor fills every field with
' an empty string. Copy and Equals need that, because they call methods on each value.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network
    ''' <summary>
    ''' S/MIMEオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV55.Device.AdminSetting.Network")> _
    Public Class CSMime
        ' Properties
#Region "プロパティ"

        ''' <summary>
        ''' ダイレクトSMTPのアドレスタイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property
        Private myAddressType As String

        ''' <summary>
        ''' ダイレクトSMTPの管理アドレス番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal value As String)
                myAddressNo = value
            End Set
        End Property
        Private myAddressNo As String

        ''' <summary>
        ''' 証明書のデータ容量
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal value As String)
                myCertSize = value
            End Set
        End Property
        ''' <summary>
        ''' The size is plain text and nothing in this class checks it against the length of
        ''' CertData.
        ''' </summary>
        Private myCertSize As String

        ''' <summary>
        ''' エクスポート証明書のデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal value As String)
                myCertData = value
            End Set
        End Property
        Private myCertData As String
#End Region

        ' Constructors
#Region "コンストラクタ"
        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call .Equals on every field of a fresh
        ''' instance without a NullReferenceException.
        ''' </summary>
        Public Sub New()
            'プロパティ
            myAddressType = ""
            myAddressNo = ""
            myCertSize = ""
            myCertData = ""
        End Sub
#End Region

        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSMime
            '変数宣言
            Dim objValue As CSMime

            'オブジェクトのインスタンス生成
            objValue = New CSMime

            ' Direct string assignment gives an independent clone because strings cannot be
            ' changed in place. CertData, however large, is referenced by both objects rather than
            ' duplicated.
            With objValue
                '全てのメンバの値をコピーする
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSMime) As Boolean
            ' objInfo must not be Nothing. Fields are compared in declaration order with ordinal,
            ' case-sensitive String.Equals, and the first difference returns False. CertData is
            ' checked last, so a mismatch in a shorter field skips comparing the certificate text.
            With objInfo
                If Me.AddressType.Equals(.AddressType) = False Then
                    Return False
                End If
                If Me.AddressNo.Equals(.AddressNo) = False Then
                    Return False
                End If
                If Me.CertSize.Equals(.CertSize) = False Then
                    Return False
                End If
                If Me.CertData.Equals(.CertData) = False Then
                    Return False
                End If
            End With

            ' Reached only when all four strings matched character for character.
            Return True
        End Function

#End Region

    End Class

End Namespace
