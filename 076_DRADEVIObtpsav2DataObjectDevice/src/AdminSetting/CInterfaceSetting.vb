' Bundles six interface setting areas (parallel, USB, IEEE1394, Ethernet, token ring and wireless)
' into one object that XmlSerializer can write under the DataObject.Device.AdminSetting namespace.
' Each area is a member created by an initializer and exposed by an unchecked read/write property.
' Copy fills a new instance from each member's own Copy. Equals compares the six members in
' declaration order and returns False at the first one that differs. Both methods call a method on
' every member, so none may be left as Nothing when they run.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting

    ''' <summary>
    ''' デバイスインターフェース情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting")> _
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Created by initializers, so a freshly constructed instance already holds a default
        ''' object for all six interfaces.
        ''' </summary>
        Private myParallel As New InterfaceSetting.CParallel                'パラレル
        Private myUSB As New InterfaceSetting.CUSB                          'USB
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394                'IEEE1394
        Private myEthernet As New InterfaceSetting.CEthernet                'Ethernet
        Private myTokenRing As New InterfaceSetting.CTokenRing              'TokenRing
        Private myWireless As New InterfaceSetting.CWireless                'Wireless

        ''' <summary>
        ''' パラレル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                ' Stored as given: assigning Nothing is accepted here but makes a later Copy or
                ' Equals throw NullReferenceException on this member.
                myParallel = value
            End Set
        End Property

        ''' <summary>
        ''' USB
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        ''' <summary>
        ''' IEEE1394
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        ''' <summary>
        ''' Ethernet
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        ''' <summary>
        ''' TokenRing
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        ''' <summary>
        ''' Wireless
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 同じ情報を持つインスタンスを戻します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInterfaceSetting
            ' The default members this new instance builds for itself are overwritten below by
            ' copies of this instance's members.
            Dim info As New CInterfaceSetting

            With info
                ' Each line delegates to that interface type's own Copy, so whatever depth or
                ' sharing those methods give is carried into the result.
                .Parallel = Me.Parallel.Copy()        'パラレル
                .USB = Me.USB.Copy()                  'USB
                .IEEE1394 = Me.IEEE1394.Copy()        'IEEE1394
                .Ethernet = Me.Ethernet.Copy()        'Ethernet
                .TokenRing = Me.TokenRing.Copy()       'TokenRing
                .Wireless = Me.Wireless.Copy()        'Wireless
            End With

            Return info

        End Function

        ''' <summary>
        ''' 同値性のチェックを行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' Short-circuits in member order. With Parallel and USB equal but IEEE1394 different,
            ' the third test returns False and Ethernet, TokenRing and Wireless are never
            ' compared. Passing Nothing as objInfo throws NullReferenceException at the first
            ' test.
            With Me
                If Not .Parallel.Equals(objInfo.Parallel) Then 'パラレル
                    Return False
                ElseIf Not .USB.Equals(objInfo.USB) Then 'USB
                    Return False
                ElseIf Not .IEEE1394.Equals(objInfo.IEEE1394) Then 'IEEE1394
                    Return False
                ElseIf Not .Ethernet.Equals(objInfo.Ethernet) Then 'Ethernet
                    Return False
                ElseIf Not .TokenRing.Equals(objInfo.TokenRing) Then 'TokenRing
                    Return False
                ElseIf Not .Wireless.Equals(objInfo.Wireless) Then 'Wireless
                    Return False
                End If
            End With

            ' Reached only when all six members matched.
            Return True

        End Function

    End Class

End Namespace
