' Pairs an implement version with a protocol version as one supported-version entry, the element
' type of COpenAPISupportVersionList. The constructor creates both members, Copy rebuilds the pair
' from each member's Copy, and Equals compares member by member. The class does not override
' Object.Equals, so IndexOf, Contains and Remove on the list match instances by reference, while
' the list's own Equals calls the typed overload here.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Version

    '---------------------------------------------------------------------------------------------
    '<summary>サポートバージョン情報保持クラス(OpenAPI)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Version")> _
    Public Class COpenAPISupportVersion
        Private myImplementVersion As CCommonImplementVersion
        Private myProtocolVersion As CCommonVersion

        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

        Public Sub New()
            myImplementVersion = New CCommonImplementVersion
            myProtocolVersion = New CCommonVersion
        End Sub

        Public Function Copy() As COpenAPISupportVersion
            Dim dstInfo As New COpenAPISupportVersion
            With dstInfo
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Returns False as soon as ImplementVersion differs, so ProtocolVersion is compared only
        ''' when the first pair matches; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
