' Holds the kind, state and installation state of a key device as strings that default to empty.
' Copy returns a fresh instance carrying the same three values, and Equals compares those fields
' in the same order. When a field is added, both methods must be updated together.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' XmlSerializer writes the public read/write properties under this namespace and needs the
    ''' implicit parameterless constructor to rebuild instances.
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV51.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice

#Region " メンバー変数 "

        Private myType As String = ""
        Private myStatus As String = ""
        Private myInstalled As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>キーデバイス種類</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>キーデバイス状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

        ''' <summary>デバイス実装状態</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal Value As String)
                Me.myInstalled = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CKeyDevice
            Dim objRet As New CKeyDevice

            objRet.Type = Me.Type
            objRet.Status = Me.Status
            objRet.Installed = Me.Installed

            Return objRet
        End Function


        ''' <summary>
        ''' Field-by-field ordinal comparison that returns False at the first mismatch. For example,
        ''' Type equal but Status "A" against "a" gives False. A Nothing argument raises
        ''' NullReferenceException inside the With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CKeyDevice) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
