' Holds one fax line setting, the signal detection mode, as a string that the constructor sets to
' Number. Copy and the typed Equals carry and compare that single value.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>Fax回線/ネットワークの設定情報</summary>
    Public Class CFaxLineNetworkSetting
#Region "Constants"
        ''' <summary>
        ''' These are the two mode values the class names. The property setter does not check
        ''' against them, so any string, including Nothing, can be stored.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region

#Region "Member"
        '信号検出モード
        Private mySignalDetectionMode As String
#End Region

#Region "Property"
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                mySignalDetectionMode = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Starting at Number keeps the field non-null, which Equals relies on because it calls
            ' String.Equals on this instance's value.
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CFaxLineNetworkSetting</returns>
        Public Function Copy() As CFaxLineNetworkSetting
            Dim result As New CFaxLineNetworkSetting
            result.SignalDetectionMode = SignalDetectionMode
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' Exact, case-sensitive text comparison: Number against number gives False.
                ' objInfo must not be Nothing.
                If MyClass.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
