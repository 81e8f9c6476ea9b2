Namespace AdminSetting
    Public Class CDeviceFaxSetting
        Inherits Object

#Region "Property"

        Private myDisplaySetting As New Permanent.CFaxDisplaySetting
        Public Property DisplaySetting() As Permanent.CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal Value As Permanent.CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
        End Property

        Private myLine1 As New Permanent.CFaxLineSetting
        Public Property Line1() As Permanent.CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine1 = Value
            End Set
        End Property

        ''' <summary>
        ''' Line2 gets its own instance, separate from Line1, so on a newly built object changing
        ''' one line's settings does not alter the other.
        ''' </summary>
        Private myLine2 As New Permanent.CFaxLineSetting
        Public Property Line2() As Permanent.CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal Value As Permanent.CFaxLineSetting)
                myLine2 = Value
            End Set
        End Property


#End Region

#Region "Function"
        Public Sub New()
        End Sub

        Public Function Copy() As CDeviceFaxSetting
            Dim objCopy As New CDeviceFaxSetting
            With objCopy
                .DisplaySetting = DisplaySetting.Copy
                .Line1 = Line1.Copy
                .Line2 = Line2.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Line1 is compared only with the other object's Line1, and Line2 only with its Line2, so
        ''' swapped line settings count as different. The argument must not be Nothing, since With
        ''' reads its members directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If DisplaySetting.Equals(.DisplaySetting) = False Then
                    Return False
                End If

                If Line1.Equals(.Line1) = False Then
                    Return False
                End If

                If Line2.Equals(.Line2) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
