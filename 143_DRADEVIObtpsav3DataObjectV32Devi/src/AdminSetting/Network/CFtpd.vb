' Holds the FTPD use setting as one string, with a Boolean view (IsEnable) that is excluded from
' XML serialization. The constructor sets Enable to "False" so that view can be read at once. Copy
' and Equals each handle that single field.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.FTPD設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CFtpd

        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' "False" instead of an empty string lets the IsEnable getter convert the value with CBool
        ''' on a fresh object.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CFtpd
            Dim obj As New CFtpd
            With obj
                .Enable = Enable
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
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                ' An exact, case-sensitive match is required, so "False" and "false" differ here
                ' even though IsEnable returns False for both.
                If Me.Enable.Equals(.Enable) = False Then Return False
            End With
            Return True
        End Function

#Region "Special XmlSerialize Propaty"

        ''' <summary>
        ''' Enable設定項目　プロパティ（シリアライズ除外）
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
            Get
                ' Throws InvalidCastException if Enable was set to text that is neither a Boolean
                ' nor a number.
                Return CBool(myEnable)
            End Get
        End Property
#End Region

    End Class
End Namespace
