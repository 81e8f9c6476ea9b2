' Holds an output tray's kind and state as two strings that default to empty. Copy duplicates both
' values into a new instance, and Equals compares them in the same order.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>排紙トレイ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV51.Device.AdminInfo.PartStatus")> _
    Public Class COutputTray

#Region " メンバー変数 "

        Private myType As String = ""
        Private myStatus As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>排紙トレイの種類</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>排紙トレイ状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As COutputTray
            Dim objRet As New COutputTray

            objRet.Type = Me.Type
            objRet.Status = Me.Status

            Return objRet
        End Function


        ''' <summary>
        ''' This overload takes COutputTray and does not override Object.Equals, so list lookups
        ''' such as IndexOf still match by reference. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputTray) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
