' Pairs a modem status string and a controller status string in one XML-serializable object, with
' Copy duplicating and Equals comparing the two in the same order.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>RDS状態情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV401.Device.AdminInfo.PartStatus")> _
    Public Class CRds

#Region " メンバー変数 "

        Private myModem As String = ""
        Private myController As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>モデム状態</summary>
        Public Property Modem() As String
            Get
                Return Me.myModem
            End Get
            Set(ByVal Value As String)
                Me.myModem = Value
            End Set
        End Property

        ''' <summary>コントローラ状態</summary>
        Public Property Controller() As String
            Get
                Return Me.myController
            End Get
            Set(ByVal Value As String)
                Me.myController = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CRds
            ' Both strings are immutable, so the returned object is independent of this one after
            ' return.
            Dim objRet As New CRds

            objRet.Modem = Me.Modem
            objRet.Controller = Me.Controller

            Return objRet
        End Function


        ''' <summary>
        ''' Stops at the first mismatch, Modem before Controller; the comparison is ordinal and
        ''' case-sensitive, and objInfo as well as Me's two values must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRds) As Boolean

            With objInfo
                If Not Me.Modem.Equals(.Modem) Then
                    Return False
                End If
                If Not Me.Controller.Equals(.Controller) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
