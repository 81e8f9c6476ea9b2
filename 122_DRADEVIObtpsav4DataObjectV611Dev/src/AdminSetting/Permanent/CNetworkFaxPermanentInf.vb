' Holds the two parts of a permanent network fax setting, a report object and a send-setting
' object, and gives the pair a whole-object copy and comparison. Copy fills a new holder with each
' part's own Copy result. Equals asks each part's Equals in turn and stops at the first mismatch.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent

	''' <summary>ネットワークFAXデータクラス</summary>
	''' <remarks>permanent.xml/network_faxの情報を保持する</remarks>
	Public Class CNetworkFaxPermanentInf

#Region "Private変数"
        ''' <summary>
        ''' Both parts are created together with the holder, so a new instance already has
        ''' non-Nothing parts for Copy and Equals to call into.
        ''' </summary>
        Private myReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region

#Region "Publicプロパティ"

        ''' <summary>送信結果レポートデータクラス</summary>
		Public Property Report() As CNetworkFaxReport
			Get
				Return myReport
			End Get
			Set(ByVal Value As CNetworkFaxReport)
				myReport = Value
			End Set
		End Property

		''' <summary>送信設定データクラス</summary>
		Public Property NetworkFaxSetting() As CNetworkFaxSetting
			Get
				Return myNetworkFaxSetting
			End Get
			Set(ByVal Value As CNetworkFaxSetting)
				myNetworkFaxSetting = Value
			End Set
		End Property

#End Region

#Region "Publicメソッド"
		''' <summary>インスタンス生成</summary>
		Public Function Copy() As CNetworkFaxPermanentInf
			Dim copyInstance As New CNetworkFaxPermanentInf
			With copyInstance
				.Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
			Return copyInstance
		End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it runs only when the
        ''' argument is typed as CNetworkFaxPermanentInf. The report is compared before the send
        ''' settings.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                If Not Report.Equals(.Report) Then
                    Return False
                End If

                If Not NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region


    End Class

End Namespace
