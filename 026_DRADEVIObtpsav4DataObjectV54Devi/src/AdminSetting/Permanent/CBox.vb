Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Class that contains box setting
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class CBox

#Region " Member Variable "

        ''' <summary>
        ''' Using USB KeyBoard
        ''' </summary>
        ''' <remarks></remarks>
        Private myUsbList As CUsbList

#End Region

#Region " Property "

        ''' <summary>
        '''  Using USB KeyBoard Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbList() As CUsbList
            Get
                Return Me.myUsbList
            End Get
            Set(ByVal Value As CUsbList)
                Me.myUsbList = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' Class Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' UsbList is created here so Copy and Equals can call it without a Nothing check.
            myUsbList = New CUsbList
        End Sub
#End Region

#Region " Copy Method "

        ''' <summary>
        ''' Copy Method.
        ''' </summary>
        ''' <returns>Return CBox object.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBox
            Dim myObj As New CBox
            With myObj
                ' The list goes through its own Copy instead of being assigned as the same
                ' reference.
                .UsbList = Me.UsbList.Copy()
            End With

            Return myObj
        End Function

#End Region


#Region " Equals Method "

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Check object</param>
        ''' <returns>Return True if equal, and return False if not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            Dim myObj As CBox

            ' initialize value.
            myObj = objInfo

            ' compare all property from parameter object with current object. 
            With myObj
                ' objInfo must not be Nothing. UsbList is the only field, so the result is exactly
                ' that of UsbList.Equals.
                If Not Me.UsbList.Equals(.UsbList) Then Return False
            End With

            myObj = Nothing
            Return True
        End Function
#End Region

    End Class
End Namespace
