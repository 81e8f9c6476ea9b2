Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent

Namespace AdminSetting
	Public Class CDeviceFaxSetting
		Private myDisplaySetting As New CFaxDisplaySetting
		Public Property DisplaySetting() As CFaxDisplaySetting
			Get
				Return myDisplaySetting
			End Get
			Set(ByVal value As CFaxDisplaySetting)
				myDisplaySetting = value
			End Set
		End Property
		''' <summary>
		''' Each line has its own instance, so a change to one line's setting does not affect
		''' another line.
		''' </summary>
		Private myLine1 As New CFaxLineSetting
		Public Property Line1() As CFaxLineSetting
			Get
				Return myLine1
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine1 = value
			End Set
		End Property
		Private myLine2 As New CFaxLineSetting
		Public Property Line2() As CFaxLineSetting
			Get
				Return myLine2
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine2 = value
			End Set
		End Property
		Private myLine3 As New CFaxLineSetting
		Public Property Line3() As CFaxLineSetting
			Get
				Return myLine3
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine3 = value
			End Set
		End Property
		Private myLine4 As New CFaxLineSetting
		Public Property Line4() As CFaxLineSetting
			Get
				Return myLine4
			End Get
			Set(ByVal value As CFaxLineSetting)
				myLine4 = value
			End Set
		End Property

		Public Sub New()
		End Sub
        Public Function Copy() As CDeviceFaxSetting
            Dim objRes As New CDeviceFaxSetting
            With objRes
                .DisplaySetting = Me.DisplaySetting.Copy
                .Line1 = Me.Line1.Copy
                .Line2 = Me.Line2.Copy
                .Line3 = Me.Line3.Copy
                .Line4 = Me.Line4.Copy
            End With
            Return objRes
        End Function

        ''' <summary>
        ''' Typed overload only, so Equals(Object) still compares references; objInfo and this
        ''' object's five parts must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then
                    Return False
                End If
                If Not Me.Line1.Equals(.Line1) Then
                    Return False
                End If
                If Not Me.Line2.Equals(.Line2) Then
                    Return False
                End If
                If Not Me.Line3.Equals(.Line3) Then
                    Return False
                End If
                If Not Me.Line4.Equals(.Line4) Then
                    Return False
                End If
            End With
            Return True
        End Function

	End Class
End Namespace
