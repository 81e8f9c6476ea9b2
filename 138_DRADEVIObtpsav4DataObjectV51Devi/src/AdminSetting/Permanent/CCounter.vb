' Pairs a size-counter collection with a function count setting, and copies or compares them as a
' unit by handing each part to its own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCounter

#Region "Member"
        ''' <summary>
        ''' Both parts are created with the instance because Copy and Equals call into them without
        ''' a Nothing check.
        ''' </summary>
        Private mySizeCounterSettingList As New CSizeCounterSettingCollection
        Private myFunctionCountSetting As New CFunctionCountSetting
#End Region

#Region "Property"
        ''' <summary>
        ''' Counterç”¨ç´™ã‚µã‚¤ã‚ºæƒ…å ±
        ''' </summary>
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal Value As CSizeCounterSettingCollection)
                mySizeCounterSettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' æ©Ÿèƒ½åˆ¥ã‚«ã‚¦ãƒ³ãƒˆæ•°è¨­å®š
        ''' </summary>
        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return myFunctionCountSetting
            End Get
            Set(ByVal _Value As CFunctionCountSetting)
                myFunctionCountSetting = _Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CCounter

            ' Takes each part from its own Copy instead of sharing references, so the depth of the
            ' result depends on those methods.
            Dim ret As New CCounter

            With ret
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
                .FunctionCountSetting = Me.FunctionCountSetting.Copy()
            End With

            Return ret

        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean

            ' Declared without Overloads or Shadows, so the language treats it as Shadows. Through
            ' a CCounter-typed reference the inherited Equals(Object) is hidden, while callers
            ' typed as Object still reach Object.Equals. It stops at the first differing part, and
            ' objInfo must not be Nothing.
            With objInfo
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then
                    Return False
                End If
                If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
