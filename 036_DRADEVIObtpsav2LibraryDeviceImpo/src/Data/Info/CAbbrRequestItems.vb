' Holds the address-book import options: which of mail, fax and Internet fax to take, and two
' auto-change switches, the second being the variant with host. Copy builds a new instance, copies
' both switches and calls Copy on the send-mode options, so those options must be set.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.Parameter

Namespace Data.Info
''' <summary>
''' アドレス帳インポート要求内容
''' </summary>
''' <remarks></remarks>
Public Class CAbbrRequestItems

    ''' <summary>
    ''' メール/FAX/IFAX選択
    ''' </summary>
    ''' <remarks></remarks>
    Private mySendModeOptions As New CSendModeOptions

    ''' <summary>
    ''' オートチェンジ
    ''' </summary>
    ''' <remarks></remarks>
    Private myAutoChange As Boolean

    'HOST付き
    ''' <summary>
    ''' オートチェンジ
    ''' </summary>
    ''' <remarks></remarks>
    Private myAutoChange2 As Boolean

#Region " Property "

    ''' <summary>
    ''' メール/FAX/IFAX選択
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SendModeOptions() As CSendModeOptions
        Get
            Return mySendModeOptions
        End Get
        Set(ByVal Value As CSendModeOptions)
            mySendModeOptions = Value
        End Set
    End Property

    ''' <summary>
    ''' オートチェンジ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AutoChange() As Boolean
        Get
            ' Both switches are False on a new instance and are copied by value.
            Return myAutoChange
        End Get
        Set(ByVal Value As Boolean)
            myAutoChange = Value
        End Set
    End Property

    'HOST付き
    ''' <summary>
    ''' オートチェンジ
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AutoChange2() As Boolean
        Get
            Return myAutoChange2
        End Get
        Set(ByVal Value As Boolean)
            myAutoChange2 = Value
        End Set
    End Property

#End Region

#Region " Method "

    ''' <summary>
    ''' アドレス帳インポート内容のコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Copy() As CAbbrRequestItems
        Dim abbrRequestItems As New CAbbrRequestItems
        With abbrRequestItems
            ' The options object is copied through its own Copy method instead of being shared. If
            ' SendModeOptions was set to Nothing, this line throws NullReferenceException.
            .SendModeOptions = Me.SendModeOptions.Copy
            .AutoChange = Me.AutoChange
            .AutoChange2 = Me.AutoChange2
        End With
        Return abbrRequestItems
    End Function

#End Region

End Class
End Namespace
