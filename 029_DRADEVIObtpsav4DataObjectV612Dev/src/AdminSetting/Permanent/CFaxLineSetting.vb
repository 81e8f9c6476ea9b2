' Holds fax line settings as a single network setting object whose only value is the line signal
' detection mode. CFaxLineSetting wraps that object and passes Copy and Equals on to
' CFaxLineNetworkSetting. CFaxLineNetworkSetting stores the mode as a string and sets it to
' "Number" in its constructor.
Namespace AdminSetting.Permanent
    Public Class CFaxLineSetting
#Region "メンバー変数"
        ''' <summary>
        ''' ネットワーク設定
        ''' </summary>
        Private myNetworkSetting As New CFaxLineNetworkSetting
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' ネットワーク設定
        ''' </summary>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return myNetworkSetting
            End Get
            Set(value As CFaxLineNetworkSetting)
                myNetworkSetting = value
            End Set
        End Property
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーの作成を行います
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            Dim Obj As New CFaxLineSetting
            With Obj
                ' The network setting is taken from its own Copy, so the two wrappers do not share
                ' it.
                .NetworkSetting = Me.NetworkSetting.Copy
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                ' objInfo and both network settings must not be Nothing.
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
    ''' <summary>
    ''' The two constants name the values this class uses; the property itself stores any text.
    ''' </summary>
    Public Class CFaxLineNetworkSetting
#Region "定数"
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region
#Region "メンバー変数"
        ''' <summary>
        ''' Has no initializer; the constructor sets it, so it is Nothing only if a caller assigns
        ''' Nothing later.
        ''' </summary>
        Private mySignalDetectionMode As String
#End Region
#Region "プロパティ"
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(value As String)
                ' No check against the two constants; "Time", "Number" or anything else is stored
                ' as given.
                mySignalDetectionMode = value
            End Set
        End Property
#End Region
#Region "初期化関数"
        ''' <summary>
        ''' Gives each new instance the "Number" mode, so Copy and XML deserialization, which both
        ''' create the object through this constructor, start from "Number" before the real value is
        ''' assigned.
        ''' </summary>
        Public Sub New()
            '回線信号検出モードNumber優先
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーの作成を行います
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineNetworkSetting
            ' New already sets "Number"; the next step overwrites it with this object's mode, so
            ' the default never reaches a copy unless the source also holds it.
            Dim Obj As New CFaxLineNetworkSetting
            With Obj
                .SignalDetectionMode = Me.SignalDetectionMode
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' Case-sensitive: "number" and "Number" differ. The call throws if this object's
                ' mode is Nothing.
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
