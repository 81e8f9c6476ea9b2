' Wraps a network setting part for a fax line. The field initializer creates that part, so a new
' instance carries the signal-detection default of "Number". Copy and Equals pass straight through
' to the part's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Faxライン設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxLineSetting

        '生情報：Faxライン設定情報 ネットワーク設定
        Private myNetworkSetting As New CFaxLineNetworkSetting

        ''' <summary>
        ''' 生情報：Faxライン設定情報 ネットワーク設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                myNetworkSetting = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            Dim objInfo As New CFaxLineSetting
            With objInfo
                ' CFaxLineNetworkSetting.Copy builds a new part with the same mode string, so the
                ' copy does not share the part object.
                .NetworkSetting = Me.NetworkSetting.Copy
            End With
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                ' The result rests on CFaxLineNetworkSetting.Equals, which compares the mode
                ' string case-sensitively.
                If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
            End With
            objInfo = Nothing

            Equals = True
        End Function
    End Class
End Namespace
