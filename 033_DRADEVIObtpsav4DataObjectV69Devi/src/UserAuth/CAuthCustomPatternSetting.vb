' Holds a user-authentication pattern setting made of a selection object, separate custom pattern
' settings for copy and scan, and an "On"/"Off" string flag. XML serialization writes the three
' object properties as the Select, CopyCustomPattern and ScanCustomPattern elements, and writes
' the flag under its own property name. IsEveryUserPatternEnable gives a Boolean view of that same
' flag field and is not serialized. Copy builds a deep copy through each nested object's Copy, and
' Equals compares all four members.
Namespace UserAuth
    Public Class CAuthCustomPatternSetting

        Private mySelect As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CPatternSettingSelect
        Private myCopyCustomPattern As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CCustomPatternSetting
        Private myScanCustomPattern As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CCustomPatternSetting
        ''' <summary>
        ''' Defaults to Off, so a new instance reads False through IsEveryUserPatternEnable.
        ''' </summary>
        Private myEveryUserPatternEnable As String = COMMON_OFF

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        <System.Xml.Serialization.XmlElement(ElementName:="Select")> _
        Public Property SelectData() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CPatternSettingSelect)
                mySelect = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CCustomPatternSetting)
                myCopyCustomPattern = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CCustomPatternSetting)
                myScanCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any string, but only an exact, case-sensitive "On" reads as enabled,
        ''' so "on" or "ON" reads as False.
        ''' </summary>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                myEveryUserPatternEnable = value
            End Set
        End Property

        'Ã[(i
        Public Function Copy() As CAuthCustomPatternSetting
            Dim retObj As New CAuthCustomPatternSetting

            With retObj
                ' Each nested property must be non-Nothing here, because Copy is called on it
                ' directly.
                .SelectData = SelectData.Copy()
                .CopyCustomPattern = CopyCustomPattern.Copy()
                .ScanCustomPattern = ScanCustomPattern.Copy()
                ' Strings are immutable, so sharing the reference needs no separate copy.
                .EveryUserPatternEnable = EveryUserPatternEnable
            End With

            Return retObj
        End Function

        'ã¨ICæåÀ½î
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean

            ' A Nothing argument throws at the first member access inside this block.
            With objInfo

                ' The checks run in member order and return at the first mismatch.
                If SelectData.Equals(.SelectData) = False Then
                    Return False
                End If

                If CopyCustomPattern.Equals(.CopyCustomPattern) = False Then
                    Return False
                End If

                If ScanCustomPattern.Equals(.ScanCustomPattern) = False Then
                    Return False
                End If

                ' String.Equals compares ordinally, so "On" and "on" count as different.
                If EveryUserPatternEnable.Equals(.EveryUserPatternEnable) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps the flag from being written twice, since EveryUserPatternEnable already
        ''' serializes it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                If Me.myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' This setter only ever stores exactly "On" or "Off".
                If value = True Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
