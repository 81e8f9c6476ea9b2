' Holds the power-saving part of the permanent admin settings as two nested settings objects and a
' string key, and lets callers duplicate and compare it. Every field starts with a new object or
' the LowPower key, so a freshly built instance has no Nothing members for Copy or Equals to trip
' on, including one rebuilt by the XML serializer. Copy builds a new instance and fills it member
' by member. Equals walks the same members in the same order and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 非転送属性：省電力設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CPower

#Region "Constants"
        ''' <summary>
        ''' These are the two key values the class defines; the setter does not check its input, so
        ''' any other string is stored and compared as given.
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
#End Region 'Constants

#Region "Declarations"
        Private myLowPower As New CLowPower
        Private mySleepMode As New CSleepMode
        ''' <summary>
        ''' Defaults to the LowPower key, so two instances that never had SavePowerKey set compare
        ''' equal on it.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
#End Region 'Declarations

#Region "Properties"
        ''' <summary>
        ''' 低電力
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As CLowPower)
                myLowPower = Value
            End Set
        End Property

        ''' <summary>
        ''' スリープモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As CSleepMode)
                mySleepMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 省電力設定キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property
#End Region 'Properties

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPower
            Dim objInfo As New CPower

            With objInfo
                ' Nested objects come from their own Copy methods, while the key string is
                ' assigned directly because .NET strings are immutable.
                .LowPower = LowPower.Copy
                .SleepMode = SleepMode.Copy
                .SavePowerKey = SavePowerKey
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo, and every member on either side, must not be Nothing, or the member access
            ' throws NullReferenceException. Being an Overloads member, it is chosen only when the
            ' argument is typed CPower; calls made through Object still use reference equality.
            With objInfo
                If Me.LowPower.Equals(.LowPower) = False Then
                    Return False
                ElseIf Me.SleepMode.Equals(.SleepMode) = False Then
                    Return False
                ElseIf Me.SavePowerKey.Equals(.SavePowerKey) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
#End Region 'Methods
    End Class
End Namespace
