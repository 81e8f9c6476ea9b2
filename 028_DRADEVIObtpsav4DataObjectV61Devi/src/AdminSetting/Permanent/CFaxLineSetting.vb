' Wraps a fax line network setting that the constructor creates, and passes Copy and Equals
' straight through to that wrapped CFaxLineNetworkSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    Public Class CFaxLineSetting

        Private myNetworkSetting As CFaxLineNetworkSetting

        ''' <summary>
        ''' ネットワークFAX回線設定を設定・取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get

            Set(ByVal value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating the child here lets Copy and Equals call into NetworkSetting without
            ' checking for Nothing. If the setter later stores Nothing, both of them throw.
            Me.myNetworkSetting = New CFaxLineNetworkSetting
        End Sub

        ''' <summary>
        ''' オブジェクトの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            '初期化
            Dim myObject As New CFaxLineSetting

            '自己のコピーを作成する。
            With myObject
                ' The default child that New created is replaced by a copy of this instance's
                ' child. Because CFaxLineNetworkSetting.Copy builds a new object, the two wrappers
                ' do not share a child.
                .NetworkSetting = Me.NetworkSetting.Copy
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトが同一かどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同一 false:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

            ' objInfo must not be Nothing. The result is exactly CFaxLineNetworkSetting.Equals on
            ' the two children, which is an exact text match of the signal detection mode.
            Dim myObject As CFaxLineSetting = objInfo

            With myObject
                'ネットワークFAX回線設定
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
End Namespace
