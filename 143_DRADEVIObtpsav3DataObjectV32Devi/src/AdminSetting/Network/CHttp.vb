' Holds HTTP settings: a use setting string and a Parameter.CPortList composite. The constructor
' sets Enable to "False" and creates the port list. Copy and Equals handle the string directly and
' delegate the port list to its own Copy and Equals.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.HTTP設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CHttp

        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>ポート</summary>
        Private myPortList As Parameter.CPortList

        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>ポート</summary>
        Public Property PortList() As Parameter.CPortList
            Set(ByVal Value As Parameter.CPortList)
                myPortList = Value
            End Set
            Get
                Return myPortList
            End Get
        End Property

        ''' <summary>
        ''' The port list is created here because Copy and Equals call methods on it without a
        ''' Nothing check.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
            Me.myPortList = New Parameter.CPortList
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CHttp
            Dim obj As New CHttp
            With obj
                .Enable = Enable
                ' PortList.Copy is used instead of assigning the reference, so the copy does not
                ' hold this object's list.
                .PortList = PortList.Copy
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                ' Enable is checked first with ordinal comparison; the port list is compared only
                ' when Enable matches.
                If Me.PortList.Equals(.PortList) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
