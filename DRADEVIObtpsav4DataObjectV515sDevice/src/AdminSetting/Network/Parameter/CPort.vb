Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' A port reference: a list index and a port number, both kept as text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="Port")> Public Class CPort
        ''' <summary> Index </summary>
        Private myIndex As String = ""
        ''' <summary> PortNo </summary>
        Private myPortNo As String = ""


        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        Public Sub New()
        End Sub
        Public Function Copy() As CPort

            Dim objInfo As New CPort
            With objInfo
                .Index = Me.Index
                .PortNo = Me.PortNo
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Neither objInfo nor this object's values may be Nothing. Values are compared as text, so
        ''' "1" and "01" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPort) As Boolean

            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
