' Holds a single Parameter.CUsbList, created in the constructor so that UsbList holds an object
' right away. Copy fills a new CBox from CUsbList.Copy, and Equals returns whatever
' CUsbList.Equals reports for the two lists.
Namespace AdminSetting.Permanent


    ''' <summary>
    ''' Box情報
    ''' </summary>
    Public Class CBox
        '== Properties ====================================================
        Private myUsbList As Parameter.CUsbList

        '== Accessor ====================================================
        Public Property UsbList() As Parameter.CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal Value As Parameter.CUsbList)
                myUsbList = Value
            End Set
        End Property

        '== Constructor ===================================================
        Public Sub New()
            myUsbList = New Parameter.CUsbList
        End Sub

        '== Public Methods ================================================
        Public Function Copy() As CBox
            Dim ret As New CBox
            With ret
                .UsbList = UsbList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' This is an overload, not an override of Object.Equals, so it is picked only for a
        ''' CBox-typed argument. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            With objInfo
                If Not Me.UsbList.Equals(.UsbList) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
