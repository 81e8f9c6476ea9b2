' Holds the fax line setting as a small tree: CFaxLineSetting owns one CFaxLineNetworkSetting,
' which carries a single signal detection mode string. Both classes start with defaults. Both are
' copied by building a new instance and assigning each field, and both are compared field by
' field. CFaxLineSetting.Copy and Equals pass the work to the nested object's Copy and Equals, so
' the new top-level object gets its own nested object from that Copy.
Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
        Public sub New()
            ' A new instance starts in "Number" mode, so the fresh object inside Copy holds
            ' "Number" until the source's mode is written over it.
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

#Region " プロパティ "
        'センショク時間チェック	
        Public Property SignalDetectionMode() As String
            Set(ByVal Value As String)
                mySignalDetectionMode = value
            End Set
            Get
                Return mySignalDetectionMode
            End Get
        End Property
        Private mySignalDetectionMode As String

#End Region

#Region " Generic Functions "
        '-------------------------------------------------------
        ' Purpose:	コピーを作成する
        ' Inputs:	void
        ' Outputs:  オブジェクト
        '--------------------------------------------------------
        Public Function Copy() As CFaxLineNetworkSetting
            Dim objInfo As New CFaxLineNetworkSetting()
            With objInfo
                .SignalDetectionMode = Me.SignalDetectionMode
            End With
            Return objInfo
        End Function

        '-------------------------------------------------------
        ' Purpose:	比較
        ' Inputs:	比較対象のオブジェクト
        ' Outputs:  結果
        '--------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            ' The comparison is case-sensitive ordinal string equality, so "number" and "Number"
            ' differ. It throws if objInfo is Nothing or this object's mode is Nothing. Because
            ' this is Overloads and not Overrides, a call made through an Object reference goes to
            ' Object.Equals instead.
            With objInfo
                If Not Me.SignalDetectionMode.Equals(.SignalDetectionMode) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

    Public Class CFaxLineSetting

        Public Sub New()
            ' The constructor always supplies a network setting, so Copy and Equals can call into
            ' it directly; assigning Nothing to NetworkSetting later makes both of them throw.
            Me.NetworkSetting = New CFaxLineNetworkSetting
        End Sub

#Region " Generic Functions "

        '-------------------------------------------------------
        ' Purpose:	コピーを作成する
        ' Inputs:	void
        ' Outputs:  オブジェクト
        '--------------------------------------------------------
        Public Function Copy() As CFaxLineSetting
            Dim objInfo As New CFaxLineSetting()
            With objInfo

                .NetworkSetting = Me.NetworkSetting.Copy

            End With
            Return objInfo
        End Function

        '-------------------------------------------------------
        ' Purpose:	比較
        ' Inputs:	比較対象のオブジェクト
        ' Outputs:  結果
        '--------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                If Not Me.NetworkSetting.Equals(.NetworkSetting) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " プロパティ "
        'ネットワークファクス回線	
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Set(ByVal Value As CFaxLineNetworkSetting)
                myNetworkSetting = value
            End Set
            Get
                Return myNetworkSetting
            End Get
        End Property
        Private myNetworkSetting As CFaxLineNetworkSetting
#End Region

    End Class
End Namespace
