' Keeps a device Name and Address pair as strings, with a copy method and a field-by-field
' comparison. The constructor starts both fields at "", so a fresh pair compares without a null
' field until a setter stores Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''デバイス名称・ＩＰアドレスクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CDeviceNameAddrSetting
        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <remarks></remarks>
        Dim myName As String
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレス
        ''' </summary>
        ''' <remarks></remarks>
        Dim myAddress As String
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myName = ""
            myAddress = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceNameAddrSetting
            Dim objInfo As New CDeviceNameAddrSetting()
            With objInfo
                ' Copying the string references is enough for an independent copy because strings
                ' are immutable.
                .Name = Name
                .Address = Address
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CDeviceNameAddrSetting) As Boolean
            ' A Nothing argument throws NullReferenceException at the first field read inside this
            ' With block.
            With objInfo
                ' Ordinal, case-sensitive comparison: an Address of "Host" does not equal "host".
                ' Name is checked first, and a difference there returns False without looking at
                ' Address.
                If Me.Name.Equals(.Name) = False Then
                    Return (False)
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function


    End Class
End Namespace
