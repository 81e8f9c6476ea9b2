' Holds parallel-interface settings as four plain strings for XML serialization: use setting,
' communication mode, short name and timeout. The constructor sets every field to an empty string.
' Copy builds a new instance with the same four values, and Equals compares them in a fixed order
' with ordinal string comparison, returning False at the first mismatch.
Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.Parallel設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        '''<summary>使用設定</summary>
        Private myEnable As String
        '''<summary>通信モード</summary>
        Private myMode As String
        '''<summary>省略名</summary>
        Private myProductID As String
        '''<summary>タイムアウト</summary>
        Private myTimeOut As String

        '''<summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        '''<summary>通信モード</summary>
        Public Property Mode() As String
            Set(ByVal Value As String)
                myMode = Value
            End Set
            Get
                Return myMode
            End Get
        End Property
        '''<summary>省略名</summary>
        Public Property ProductID() As String
            Set(ByVal Value As String)
                myProductID = Value
            End Set
            Get
                Return myProductID
            End Get
        End Property
        '''<summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call methods on every field of a freshly
        ''' created object.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myMode = ""
            Me.myProductID = ""
            Me.myTimeOut = ""
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CParallel
            ' All fields are immutable strings, so copying them one by one already yields an
            ' independent object.
            Dim obj As New CParallel
            With obj
                .Enable = Enable
                .Mode = Mode
                .ProductID = ProductID
                .TimeOut = TimeOut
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
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            ' The comparison is case-sensitive, so Mode "A" against "a" is unequal. objInfo itself
            ' must be non-Nothing. A Nothing field on objInfo only makes the result False, but a
            ' Nothing field on Me throws, because each call is made on Me's value.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Mode.Equals(.Mode) = False Then Return False
                If Me.ProductID.Equals(.ProductID) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
