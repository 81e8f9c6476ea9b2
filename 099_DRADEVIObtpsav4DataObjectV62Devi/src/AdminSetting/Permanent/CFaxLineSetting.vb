' Wraps one network setting object. The constructor creates it, Copy fills a new instance from its
' Copy, and Equals delegates to its Equals.
Namespace AdminSetting.Permanent
Public Class CFaxLineSetting
#Region "Variable Declaration"
    Private myNetworkSetting As CFaxLineNetworkSetting
#End Region
#Region "Property"
    Public Property NetworkSetting() As CFaxLineNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CFaxLineNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property
#End Region
    Public Sub New()
        myNetworkSetting = New CFaxLineNetworkSetting
    End Sub

#Region "Method"
    ' copy
    Public Function Copy() As CFaxLineSetting
        Dim obj As New CFaxLineSetting

        With obj
            ' The copied network setting replaces the one that the new instance's constructor
            ' created.
            .NetworkSetting = NetworkSetting.Copy
        End With

        Return obj
    End Function

    ' *	Method Name	:	Equals	*
    ' *	Return Type	:	Boolean	*
    ' *	Arguments	:	CFaxLineSetting	*
    ' *				objInfo									*
    ' *	Outline		:	Inspection of equality 			*
    Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
        With objInfo
            ' objInfo must not be Nothing. The result is exactly that of the network setting
            ' comparison.
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
