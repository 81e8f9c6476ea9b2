' Holds four strings: an address type, an address number, a certificate size and certificate data.
' They are serialized with XmlType setting only the XML namespace
' DataObjectV51.Device.AdminSetting.Network, so the type name written is the class name. The
' constructor starts every field as "", and Copy and Equals both work field by field over the four
' values. None of them checks the values against each other.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' No TypeName is given, so the XML type name follows the class name CSMime. Renaming the class
    ''' changes the serialized form.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.AdminSetting.Network")> _
    Public Class CSMime

        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myAddressType As String
        Private myAddressNo As String
        ''' <summary>
        ''' CertSize is separate text. Nothing here checks that it matches the length of CertData.
        ''' </summary>
        Private myCertSize As String
        Private myCertData As String

        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ''' <summary>
        ''' AddressType
        ''' </summary>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        ''' <summary>
        ''' AddressNo
        ''' </summary>
        Public Property AddressNo() As String
            Get
                Return Me.myAddressNo
            End Get
            Set(ByVal Value As String)
                Me.myAddressNo = Value
            End Set
        End Property

        ''' <summary>
        ''' CertSize
        ''' </summary>
        Public Property CertSize() As String
            Get
                Return Me.myCertSize
            End Get
            Set(ByVal Value As String)
                Me.myCertSize = Value
            End Set
        End Property

        ''' <summary>
        ''' CertData
        ''' </summary>
        Public Property CertData() As String
            Get
                Return Me.myCertData
            End Get
            Set(ByVal Value As String)
                Me.myCertData = Value
            End Set
        End Property
        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' All four fields start as "", so Equals, which calls .Equals on this instance's
            ' values, never meets Nothing on a freshly constructed object.
            Me.myAddressType = ""
            Me.myAddressNo = ""
            Me.myCertSize = ""
            Me.myCertData = ""
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMime
            ' Copy assigns each string through the public setters. Since strings are immutable,
            ' the duplicate is independent of this instance.
            Dim dataTarget As New CSMime()

            With dataTarget
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            With objInfo
                ' Checks are ordinal and case-sensitive and return early. As a result, CertData is
                ' compared only when the other three values already match. A Nothing objInfo
                ' throws here.
                If Not Me.AddressType.Equals(.AddressType) Then
                    Return False
                End If
                If Not Me.AddressNo.Equals(.AddressNo) Then
                    Return False
                End If
                If Not Me.CertSize.Equals(.CertSize) Then
                    Return False
                End If
                If Not Me.CertData.Equals(.CertData) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class

End Namespace
