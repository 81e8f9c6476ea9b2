' Groups the whole IPsec configuration: an On/Off enable string plus eight nested setting objects.
' One of them, Ike, is excluded from XML serialization but is still copied and compared. The
' constructor creates every child, Copy rebuilds the tree through each child's Copy, and Equals
' compares the enable text and then each child in turn, stopping at the first difference.
' IsEnable, also excluded from XML, gives a Boolean view of the enable string.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' [Ipsec]要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIpsec

#Region "メンバ変数"

        ''' <summary>
        ''' Serialized as "On" or "Off"; IsEnable converts this text to a Boolean.
        ''' </summary>
        Private myEnable As String
        Private myIke As CIke
        Private myIke1 As CIke1
        Private myIke2 As CIke2
        Private myIpsecSa As CIpsecSa
        Private myCorrespondencePartAddress As CCorrespondencePartAddress
        Private myProtocolAssign As CProtocolAssign
        Private myIpsecPolicy As CIpsecPolicy
        Private myIpsecError As CIpsecError

#End Region 'メンバ変数

#Region "定数"

        ''' <summary>
        ''' These are private, so callers change the flag through IsEnable or by writing the same
        ''' texts to Enable.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

#End Region '定数

#Region "プロパティ"

        ''' <summary>
        ''' Enable属性
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property 'Enable

        ''' <summary>
        ''' Because this is excluded from XML, a deserialized object keeps the CIke created by the
        ''' constructor, yet Copy and Equals still include it.
        ''' </summary>
        <XmlIgnore()> Public Property Ike() As CIke
            Get
                Return myIke
            End Get
            Set(ByVal Value As CIke)
                myIke = Value
            End Set
        End Property

        ''' <summary>
        ''' Ike1属性
        ''' </summary>
        Public Property Ike1() As CIke1
            Get
                Return myIke1
            End Get
            Set(ByVal Value As CIke1)
                myIke1 = Value
            End Set
        End Property 'Ike1

        ''' <summary>
        ''' Ike2属性
        ''' </summary>
        Public Property Ike2() As CIke2
            Get
                Return myIke2
            End Get
            Set(ByVal Value As CIke2)
                myIke2 = Value
            End Set
        End Property 'Ike2

        Public Property IpsecSa() As CIpsecSa
            Get
                Return myIpsecSa
            End Get
            Set(ByVal Value As CIpsecSa)
                myIpsecSa = Value
            End Set
        End Property

        Public Property CorrespondencePartAddress() As CCorrespondencePartAddress
            Get
                Return myCorrespondencePartAddress
            End Get
            Set(ByVal Value As CCorrespondencePartAddress)
                myCorrespondencePartAddress = Value
            End Set
        End Property

        Public Property ProtocolAssign() As CProtocolAssign
            Get
                Return myProtocolAssign
            End Get
            Set(ByVal Value As CProtocolAssign)
                myProtocolAssign = Value
            End Set
        End Property

        Public Property IpsecPolicy() As CIpsecPolicy
            Get
                Return myIpsecPolicy
            End Get
            Set(ByVal Value As CIpsecPolicy)
                myIpsecPolicy = Value
            End Set
        End Property

        Public Property IpsecError() As CIpsecError
            Get
                Return myIpsecError
            End Get
            Set(ByVal Value As CIpsecError)
                myIpsecError = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' A new object starts enabled. Each child is created here so that Copy and Equals can
            ' call into it without null checks; replacing a child with Nothing makes those calls
            ' throw.
            myEnable = Enable_On
            myIke = New CIke()
            myIke1 = New CIke1()
            myIke2 = New CIke2()
            myIpsecSa = New CIpsecSa()
            myCorrespondencePartAddress = New CCorrespondencePartAddress()
            myProtocolAssign = New CProtocolAssign()
            myIpsecPolicy = New CIpsecPolicy()
            myIpsecError = New CIpsecError()
        End Sub 'Ipsec

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsec
            ' The default children built by this constructor are replaced below by copies of this
            ' object's children.
            Dim objInfo As New CIpsec()
            With objInfo
                .Enable = Enable
                ' Each child is duplicated by calling its own Copy rather than by assigning the
                ' reference.
                .Ike = Me.Ike.Copy
                .Ike1 = Me.Ike1.Copy()
                .Ike2 = Me.Ike2.Copy()
                .IpsecSa = Me.IpsecSa.Copy
                .CorrespondencePartAddress = Me.CorrespondencePartAddress.Copy
                .ProtocolAssign = Me.ProtocolAssign.Copy
                .IpsecPolicy = Me.IpsecPolicy.Copy
                .IpsecError = Me.IpsecError.Copy
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsec) As Boolean
            ' objInfo must not be Nothing. The Enable text is compared ordinally, then the
            ' children in declaration order; Ike is compared even though it never appears in XML.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Me.Ike.Equals(.Ike) Then Return False
                If Not Ike1.Equals(.Ike1) Then Return False
                If Not Ike2.Equals(.Ike2) Then Return False
                If Not IpsecSa.Equals(.IpsecSa) Then Return False
                If Not CorrespondencePartAddress.Equals(.CorrespondencePartAddress) Then Return False
                If Not ProtocolAssign.Equals(.ProtocolAssign) Then Return False
                If Not IpsecPolicy.Equals(.IpsecPolicy) Then Return False
                If Not IpsecError.Equals(.IpsecError) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" counts as enabled, so "on", "" or Nothing all read as
                ' False. Unlike CIke2.IsEntry, this getter leaves the field unchanged.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back only "On" or "Off".
                If Value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class 'CIpsec

End Namespace
