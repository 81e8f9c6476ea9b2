Namespace AdminSetting
    Public Class CDeviceFaxSetting
        Private myDisplaySetting As New Permanent.CFaxDisplaySetting
        Private myLine1 As New Permanent.CFaxLineSetting
        Private myLine2 As New Permanent.CFaxLineSetting
        Private myLine3 As New Permanent.CFaxLineSetting
        Private myLine4 As New Permanent.CFaxLineSetting

        Public Property DisplaySetting() As Permanent.CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal Value As Permanent.CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
        End Property
        Public Property Line1() As Permanent.CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine1 = Value
            End Set
        End Property
        Public Property Line2() As Permanent.CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine2 = Value
            End Set
        End Property
        Public Property Line3() As Permanent.CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine3 = Value
            End Set
        End Property
        Public Property Line4() As Permanent.CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine4 = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing is needed here because the field initializers have already created all five
        ''' parts.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Function Copy() As CDeviceFaxSetting
            Dim objInfo As New CDeviceFaxSetting
            ' Copy is called without parentheses, which VB allows for a parameterless function.
            ' Each result replaces the default part that New created.
            objInfo.DisplaySetting = Me.DisplaySetting.Copy
            objInfo.Line1 = Me.Line1.Copy
            objInfo.Line2 = Me.Line2.Copy
            objInfo.Line3 = Me.Line3.Copy
            objInfo.Line4 = Me.Line4.Copy
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            ' objInfo and all five parts on both sides must not be Nothing, since each check calls
            ' Equals on them.
            With objInfo
                If (Me.DisplaySetting.Equals(.DisplaySetting) = False) Then
                    Return False
                End If
                If (Me.Line1.Equals(.Line1) = False) Then
                    Return False
                End If
                If (Me.Line2.Equals(.Line2) = False) Then
                    Return False
                End If
                If (Me.Line3.Equals(.Line3) = False) Then
                    Return False
                End If
                If (Me.Line4.Equals(.Line4) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
