' Holds one on/off date setting as text, which the XML serializer writes as a plain element. A new
' instance starts with an empty string, and Copy returns a new instance carrying the same Enable
' text.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 日付出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDateTime

    #Region "Fields"
        ''' <summary>日付印刷機能の使用状態(ON/OFF)</summary>
        Private myEnable As String
    #End Region

    #Region " Propery "
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
    #End Region

    #Region " Constructor "
        Public Sub New()
            Me.myEnable = ""
        End Sub
    #End Region

    #Region " Method "
        Public Function Copy() As CDateTime
            Dim objInfo As New CDateTime

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Enable as exact, case-sensitive text, so values that differ only in case count
        ''' as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDateTime) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function
    #End Region

    End Class
End Namespace
