Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesLineSetting
        '      <xs:element minOccurs="1" name="Line2Setting" type="xs:string" />
        Public Const Line2Setting_TxRx = "TxRx"
        Public Const Line2Setting_ReceiveOnly = "ReceiveOnly"
        Public Const Line2Setting_SendOnly = "SendOnly"

        Private myLine2Setting As String
        ''' <summary>
        ''' The setter stores any string. The constants are not enforced here.
        ''' </summary>
        Public Property Line2Setting() As String
            Get
                Return myLine2Setting
            End Get
            Set(ByVal Value As String)
                myLine2Setting = Value
            End Set
        End Property

        Public Sub New()
            myLine2Setting = Line2Setting_TxRx
        End Sub

        Public Function Copy() As CMultiLinesLineSetting
            Dim objInfo As New CMultiLinesLineSetting
            With objInfo
                .Line2Setting = Line2Setting
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' "txrx" would not equal Line2Setting_TxRx's "TxRx". objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean
            With objInfo
                If Not Line2Setting.Equals(.Line2Setting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
