' Holds one user-authentication custom pattern configuration: a selection object, separate copy
' and scan pattern settings, and an On/Off string flag, laid out for XmlSerializer. Copy builds a
' new instance by calling Copy on each nested object, and Equals compares the same four members in
' turn, stopping at the first difference. The string flag is what gets serialized, while
' IsEveryUserPatternEnable is an XML-ignored Boolean view over the same backing field, so the two
' can never disagree.
Namespace UserAuth
    Public Class CAuthCustomPatternSetting
        ' --------------------------------------------------------------------------------
        ' Attribute
        ' --------------------------------------------------------------------------------
        Private mySelect As New UserAuth.Parameter.CPatternSettingSelect
        ''' <summary>
        ''' Copy and scan patterns are separate instances of one type, so each can be changed or
        ''' compared without touching the other.
        ''' </summary>
        Private myCopyCustomPattern As New UserAuth.Parameter.CCustomPatternSetting
        Private myScanCustomPattern As New UserAuth.Parameter.CCustomPatternSetting
        ''' <summary>
        ''' Starts as Off, so a new or freshly deserialized object without this element reads as
        ''' disabled.
        ''' </summary>
        Private myEveryUserPatternEnable As String = COMMON_OFF

        ' --------------------------------------------------------------------------------
        ' const value
        ' --------------------------------------------------------------------------------
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ' --------------------------------------------------------------------------------
        ' property
        ' --------------------------------------------------------------------------------
        <Xml.Serialization.XmlElement(ElementName:="Select")> Public Property SelectData() As UserAuth.Parameter.CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal value As UserAuth.Parameter.CPatternSettingSelect)
                mySelect = value
            End Set
        End Property

        <Xml.Serialization.XmlElement(ElementName:="CopyCustomPattern")> Public Property CopyCustomPattern() As UserAuth.Parameter.CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As UserAuth.Parameter.CCustomPatternSetting)
                myCopyCustomPattern = value
            End Set
        End Property

        <Xml.Serialization.XmlElement(ElementName:="ScanCustomPattern")> Public Property ScanCustomPattern() As UserAuth.Parameter.CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As UserAuth.Parameter.CCustomPatternSetting)
                myScanCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' Has no XmlElement attribute, so the serializer writes it under its property name, and it
        ''' accepts any string, not only On or Off.
        ''' </summary>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                myEveryUserPatternEnable = value
            End Set
        End Property

        ' --------------------------------------------------------------------------------
        ' method
        ' --------------------------------------------------------------------------------
        Public Function Copy() As CAuthCustomPatternSetting
            Dim objInfo As New CAuthCustomPatternSetting
            With objInfo
                ' Each nested member must be non-Nothing here, because Copy is called on it
                ' directly and a Nothing value would throw.
                .SelectData = Me.SelectData.Copy
                .CopyCustomPattern = Me.CopyCustomPattern.Copy
                .ScanCustomPattern = Me.ScanCustomPattern.Copy
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so collections and hashing that call the
        ''' Object version do not use this comparison, and a Nothing argument throws on first member
        ''' access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo
                If Me.SelectData.Equals(.SelectData) = False Then
                    Return False
                End If
                If Me.CopyCustomPattern.Equals(.CopyCustomPattern) = False Then
                    Return False
                End If
                If Me.ScanCustomPattern.Equals(.ScanCustomPattern) = False Then
                    Return False
                End If
                ' The flag is compared as a string, so On and any other spelling count as
                ' different even if both mean enabled.
                If Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Only a value equal to COMMON_ON reads as True; any other string, including
                ' Nothing, reads as False.
                If Me.myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores exactly COMMON_ON or COMMON_OFF, which cleans up any
                ' other string written through EveryUserPatternEnable.
                If value = True Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
