' Pairs two parameter rules, Enable and BonjourName, as CDefineItem objects created with the
' object, with a Copy that shares those items and an Equals that compares them one by one.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail
    ''' <summary>Bonjour</summary>
    Public Class CBonjour

#Region " Private Members "

        ''' <summary>Enable</summary>
        Private myEnable As New CDefineItem()
        ''' <summary>BonjourName</summary>
        Private myBonjourName As New CDefineItem()

#End Region

#Region " Properties "

        ''' <summary>Enable</summary>
        Public Property Enable() As CDefineItem
            Get
                Return myEnable
            End Get
            Set(ByVal value As CDefineItem)
                myEnable = value
            End Set
        End Property


        ''' <summary>BonjourName</summary>
        Public Property BonjourName() As CDefineItem
            Get
                Return myBonjourName
            End Get
            Set(ByVal value As CDefineItem)
                myBonjourName = value
            End Set
        End Property

#End Region

        ''' <summary>コピー</summary>
        ''' <returns>本クラスのValueオブジェクト</returns>
        Public Function Copy() As CBonjour
            Dim objInfo As New CBonjour
            With objInfo
                ' The copy receives the same two CDefineItem instances, not copies, so editing a
                ' rule through either object changes both, while assigning a new item to a
                ' property on one leaves the other untouched.
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With
            Return objInfo
        End Function

        ''' <summary>同一オブジェクト検査</summary>
        ''' <param name="objInfo">検査対象オブジェクト</param>
        ''' <returns>True:同一 / False:対象と異なる</returns>
        Public Shadows Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' objInfo must not be Nothing; each rule is compared with CDefineItem.Equals, so a
            ' Copy holding the very same items compares equal.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.BonjourName.Equals(.BonjourName) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
