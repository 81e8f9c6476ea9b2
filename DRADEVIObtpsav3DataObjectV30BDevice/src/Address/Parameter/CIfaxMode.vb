' Holds one destination string, serialized under the element name To, and builds a key string from
' it.
Option Explicit On 
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CIfaxMode
        Private myToInfo As String = ""

        ''' <summary>
        ''' XmlSerializer writes and reads this property as the element To, so changing the name
        ''' breaks XML already written.
        ''' </summary>
        <XmlElement(ElementName:="To")> _
        Public Property ToInfo() As String
            Get
                Return myToInfo
            End Get
            Set(ByVal Value As String)
                myToInfo = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CIfaxMode
            Dim [myClass] As New CIfaxMode
            With [myClass]
                .ToInfo = ToInfo
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxMode) As Boolean
            Dim obj As CIfaxMode = objInfo

            If ToInfo.Equals(obj.ToInfo) = False Then Return False

            Return True
        End Function
        Public Sub SetDefault()
            myToInfo = ""
        End Sub
        ''' <summary>宛先キー情報を作成する</summary>
        Public Function GetKeyString() As String
            ' The field is followed by CR LF, as in the other key strings here. So "x" gives x
            ' plus CR LF, and an empty ToInfo gives just CR LF.
            Return (myToInfo & ControlChars.CrLf)
        End Function
    End Class
End Namespace
