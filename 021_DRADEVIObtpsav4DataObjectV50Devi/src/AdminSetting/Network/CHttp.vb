' HTTP settings for XML serialization: an Enable string plus a CPortList and a
' CWebDavServerSetting. Copy duplicates both nested objects through their own Copy methods, so the
' new instance shares neither with the source. Equals compares Enable ordinally, then delegates to
' each nested Equals in turn and stops at the first False.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Http")> _
    Public Class CHttp

        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The nested objects are created eagerly so Copy and Equals can dereference them. A
        ''' Nothing assigned through either setter makes those methods throw NullReferenceException.
        ''' </summary>
        Private myPortList As New CPortList
        Public Property PortList() As CPortList
            Get
                Return Me.myPortList
            End Get
            Set(ByVal Value As CPortList)
                Me.myPortList = Value
            End Set
        End Property

        Private myWebDavServerSetting As New CWebDavServerSetting
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return Me.myWebDavServerSetting
            End Get
            Set(ByVal Value As CWebDavServerSetting)
                Me.myWebDavServerSetting = Value
            End Set
        End Property

        ''' <summary>CHttp</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CHttp

            Dim objInfo As New CHttp

            With objInfo

                .Enable = Me.Enable
                ' Each DirectCast throws InvalidCastException if the nested Copy returns an object
                ' of another type.
                .PortList = DirectCast(Me.PortList.Copy(), CPortList)
                .WebDavServerSetting = DirectCast(Me.WebDavServerSetting.Copy(), CWebDavServerSetting)

            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean

            ' A Nothing argument throws at .Enable. Enable is compared case-sensitively, so
            ' "False" and "false" differ.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'PortList
                If Not Me.PortList.Equals(.PortList) Then
                    Return False
                End If

                ' WebDavServerSetting is checked last, so its Equals runs only after Enable and
                ' PortList already match.
                If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return False
                End If
            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

    End Class
End Namespace
