' Holds one raw signal-detection mode string for a fax line network, set to "Number" by the
' constructor, with Copy and Equals working on that string.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Faxネットワーク設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxLineNetworkSetting


        '生情報：信号検出方式
        Private mySignalDetectionMode As String
        ''' <summary>
        ''' These two public names are the values this class refers to; the setter does not restrict
        ''' the property to them.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

        ''' <summary>
        ''' 生情報：信号検出方式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                mySignalDetectionMode = value
            End Set
        End Property

        Public Sub New()
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineNetworkSetting
            ' The constructor sets "Number" first, and the next line then overwrites it with this
            ' instance's value.
            Dim objInfo As New CFaxLineNetworkSetting
            With objInfo
                .SignalDetectionMode = Me.SignalDetectionMode
            End With
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' String.Equals is case-sensitive here; a Nothing mode on this side throws, while
                ' Nothing on the other side gives False.
                If Not Me.SignalDetectionMode.Equals(.SignalDetectionMode) Then Return False
            End With
            objInfo = Nothing

            Equals = True
        End Function

    End Class
End Namespace
