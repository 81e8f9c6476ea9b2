' Holds one fax line's network settings as a single child object, and offers Copy and Equals
' methods that both pass the work to that child.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CFaxLineSetting

#Region "メンバー"
        Private myNetworkSetting As CFaxLineNetworkSetting

#End Region

#Region "Public"

#Region "Property"

        ''' <summary>
        ''' The setter accepts Nothing. After that, Copy and Equals throw a NullReferenceException,
        ''' because both call a method on this child.
        ''' </summary>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return myNetworkSetting
            End Get
            Set(ByVal Value As CFaxLineNetworkSetting)
                myNetworkSetting = Value
            End Set
        End Property
#End Region

#End Region

#Region "コンストラクタ"

        Public Sub New()

            myNetworkSetting = New CFaxLineNetworkSetting

        End Sub

#End Region

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CFaxLineSetting

            ' The new instance builds its own default child, which the next step replaces with the
            ' result of this child's Copy.
            Dim objInfo As New CFaxLineSetting
            With objInfo
                .NetworkSetting = Me.NetworkSetting.Copy

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

            With objInfo
                ' Reading from objInfo throws if objInfo is Nothing. Otherwise the result is
                ' exactly what the child's Equals returns.
                If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
