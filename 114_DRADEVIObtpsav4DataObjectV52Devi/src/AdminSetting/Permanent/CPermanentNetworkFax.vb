' Holds the permanent network fax settings as two parameter objects, a report part and a setting
' part, both created when the instance is built so neither starts out as Nothing. Copy builds a
' fresh instance and fills it from each part's own Copy. Equals compares the two parts in turn and
' stops at the first difference.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return Me.myNetworkFaxReport
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                Me.myNetworkFaxReport = Value
            End Set
        End Property
        Private myNetworkFaxReport As Parameter.CNetworkFaxReport = New Parameter.CNetworkFaxReport

        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                Me.myNetworkFaxSetting = Value
            End Set
        End Property
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting = New Parameter.CNetworkFaxSetting


        Public Function Copy() As CPermanentNetworkFax
			Dim newCopy As CPermanentNetworkFax = New CPermanentNetworkFax

			With newCopy

				' Each part goes through its own Copy rather than plain assignment, so Me must not
				' hold Nothing in either property or this line throws.
				.NetworkFaxReport = Me.NetworkFaxReport.Copy
				.NetworkFaxSetting = Me.NetworkFaxSetting.Copy

			End With
			
			Return newCopy

		End Function

		''' <summary>
		''' This is Overloads, not Overrides, so calls made through an Object reference still use
		''' Object.Equals. objInfo must not be Nothing, because the With block reads its members.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
			With objInfo

				'NetworkFaxReport
				If (Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False) Then
					Return False
				End If

				'NetworkFaxSetting
				If (Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False) Then
					Return False
				End If

			End With
			
			Return True

		End Function

    End Class
End Namespace
