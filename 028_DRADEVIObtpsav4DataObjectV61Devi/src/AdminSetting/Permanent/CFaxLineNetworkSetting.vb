' Holds a single text setting for fax signal detection. The two public constants name the accepted
' values, and the constructor selects Number. Copy builds a fresh instance and transfers the text,
' and Equals compares the text exactly.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting

        ''' <summary>
        ''' The setter does not check values against these constants, so any string, including
        ''' Nothing, can be stored.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

        Private mySignalDetectionMode As String

        ''' <summary>
        ''' [シグナル検出] を設定・取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SignalDetectionMode() As String
            Get
                Return Me.mySignalDetectionMode
            End Get

            Set(ByVal value As String)
                Me.mySignalDetectionMode = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every new instance starts at SignalDetectionMode_Number, including the one that Copy
            ' creates before it overwrites the value.
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        ''' <summary>
        ''' オブジェクトの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineNetworkSetting
            '初期化
            Dim myObject As New CFaxLineNetworkSetting

            '自己のコピーを作成する。
            With myObject
                .SignalDetectionMode = Me.SignalDetectionMode
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトが同一かどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同一 false:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            ' objInfo must not be Nothing, and this instance's mode must be set, because
            ' String.Equals is called on it. The match is case-sensitive, so "time" does not equal
            ' "Time".
            Dim myObject As CFaxLineNetworkSetting = objInfo

            With myObject
                'シグナル検出
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class
End Namespace
