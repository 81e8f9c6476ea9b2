' Holds the permanent fax line setting, which wraps one nested network setting whose only value is
' the call-signal detection mode string. The inner class offers two constants for that mode and
' sets it to the Number value in its constructor. The outer class holds one inner instance and
' forwards Copy and Equals to it.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Permanent
    ''' </summary>
    Public Class CFaxLineNetworkSetting
        ''' <summary>呼出信号検出設定</summary>        
        Public Const SignalDetectionMode_Number As String = "Number"
        ''' <summary>呼出信号検出設定</summary>        
        Public Const SignalDetectionMode_Time As String = "Time"
        ''' <summary>呼出信号検出設定</summary>        
        Private mySignalDetectionMode As String
        ''' <summary>呼出信号検出設定</summary>
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                mySignalDetectionMode = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The backing field has no initializer, so this constructor is what keeps a new
            ' instance from holding Nothing. Equals calls a member on that value.
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        ''' <summary>
        ''' プロパティのコピー
        ''' </summary>
        Public Function Copy() As CFaxLineNetworkSetting
            ' The constructor first sets the mode to Number, and the next line overwrites it with
            ' Me's value, so a Time mode survives the copy.
            Dim wCP As New CFaxLineNetworkSetting
            With wCP
                .SignalDetectionMode = Me.SignalDetectionMode
            End With

            Return wCP
        End Function

        ''' <summary>
        ''' プロパティの比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison, so "Time" against "time" returns False.
                ' objInfo must not be Nothing.
                If Not Me.SignalDetectionMode.Equals(.SignalDetectionMode) = True Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
    ''' <summary>
    ''' Permanent
    ''' </summary>
	Public Class CFaxLineSetting
		''' <summary>呼出信号検出設定</summary>		
		Private myNetworkSetting As New CFaxLineNetworkSetting
		''' <summary>呼出信号検出設定</summary>
		Public Property NetworkSetting() As CFaxLineNetworkSetting
			Get
				Return myNetworkSetting
			End Get
			Set(ByVal value As CFaxLineNetworkSetting)
				myNetworkSetting = value
			End Set
		End Property
		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CFaxLineSetting
			Dim wCP As New CFaxLineSetting
			With wCP
				' Copies through CFaxLineNetworkSetting.Copy, which builds a new instance, so the
				' new outer object does not share Me's inner one.
				.NetworkSetting = Me.NetworkSetting.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
			With objInfo
				If Not Me.NetworkSetting.Equals(.NetworkSetting) = True Then
					Return False
				End If
			End With

			Return True
		End Function
	End Class
End Namespace
