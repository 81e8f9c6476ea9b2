' Holds EAP-TTLS settings as two strings, a user ID and an inner protocol name, each starting
' empty. Copy returns a separate instance with both values, and Equals compares them in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>EAP-TTLS設定情報</summary>
    Public Class CEapTtls
        Dim myUserID As String = ""          'User ID
        Dim myProtocol As String = ""          'Protocol

        ''' <summary>
        ''' These are the protocol names the class defines for Protocol, but the setter accepts any
        ''' string, so callers must choose one of them themselves.
        ''' </summary>
        Public Const PROTOCOL_PAP As String = "Pap"
        Public Const PROTOCOL_MSCHAP As String = "Mschap"
        Public Const PROTOCOL_MSCHAPV2 As String = "Mschapv2"

        '*** メンバープロパティ ***
        Public Property UserID() As String
            Get
                Return myUserID
            End Get
            Set(ByVal value As String)
                myUserID = value
            End Set
        End Property

        Public Property Protocol() As String
            Get
                Return myProtocol
            End Get
            Set(ByVal value As String)
                myProtocol = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEapTtls
            Dim objInfo As New CEapTtls
            With objInfo
                .UserID = Me.UserID
                .Protocol = Me.Protocol
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEapTtls) As Boolean
            With objInfo
                ' Both fields compare ordinally and case-sensitively, so "pap" does not equal
                ' PROTOCOL_PAP; objInfo must not be Nothing.
                If Me.UserID.Equals(.UserID) = False Then
                    Return False
                End If
                If Me.Protocol.Equals(.Protocol) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

End Namespace
