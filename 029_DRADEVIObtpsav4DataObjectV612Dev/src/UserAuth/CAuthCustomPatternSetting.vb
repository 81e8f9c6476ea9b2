' Holds a pattern configuration made of a selection object, separate copy and scan custom
' patterns, and an on/off flag kept as text, in a shape the XML serializer can read and write. The
' constructor fills every part with a fresh default, so Copy and Equals can call into each part
' directly. Copy asks each part for its own Copy, and Equals compares the parts in turn.
' IsEveryUserPatternEnable gives a Boolean view of the text flag and is kept out of the XML.
Imports System.Xml.Serialization

Namespace UserAuth

    Public Class CAuthCustomPatternSetting
        Private mySelect As Parameter.CPatternSettingSelect = Nothing
        Private myCopyCustomPattern As Parameter.CCustomPatternSetting = Nothing
        Private myScanCustomPattern As Parameter.CCustomPatternSetting = Nothing
        ''' <summary>
        ''' Expected to hold COMMON_ON or COMMON_OFF. With no XmlElement attribute on its property,
        ''' it is written under the property's own name.
        ''' </summary>
        Private myEveryUserPatternEnable As String = Nothing

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        <XmlElement(ElementName:="Select")> _
        Public Property SelectData() As Parameter.CPatternSettingSelect
            Get
                Return Me.mySelect
            End Get
            Set(ByVal value As Parameter.CPatternSettingSelect)
                Me.mySelect = value
            End Set
        End Property

        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As Parameter.CCustomPatternSetting
            Get
                Return Me.myCopyCustomPattern
            End Get
            Set(ByVal value As Parameter.CCustomPatternSetting)
                Me.myCopyCustomPattern = value
            End Set
        End Property

        <XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As Parameter.CCustomPatternSetting
            Get
                Return Me.myScanCustomPattern
            End Get
            Set(ByVal value As Parameter.CCustomPatternSetting)
                Me.myScanCustomPattern = value
            End Set
        End Property

        Public Property EveryUserPatternEnable() As String
            Get
                Return Me.myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                Me.myEveryUserPatternEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Parts missing from incoming XML keep these defaults, because the serializer builds the
        ''' object through this parameterless constructor first.
        ''' </summary>
        Public Sub New()
            Me.mySelect = New Parameter.CPatternSettingSelect()
            Me.myCopyCustomPattern = New Parameter.CCustomPatternSetting()
            Me.myScanCustomPattern = New Parameter.CCustomPatternSetting()
            Me.myEveryUserPatternEnable = COMMON_OFF
        End Sub

        Public Function Copy() As CAuthCustomPatternSetting
            ' The defaults made by New are replaced straight away by the copied parts.
            Dim Cloned As CAuthCustomPatternSetting = New CAuthCustomPatternSetting()
            With Cloned
                .SelectData = Me.SelectData.Copy()
                .CopyCustomPattern = Me.CopyCustomPattern.Copy()
                .ScanCustomPattern = Me.ScanCustomPattern.Copy()
                ' Sharing the string reference is enough here because strings are immutable.
                .EveryUserPatternEnable = Me.EveryUserPatternEnable
            End With
            Return Cloned
        End Function

        ''' <summary>
        ''' Checks the parts in a fixed order and returns False at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo

                If Not Me.SelectData.Equals(.SelectData) Then
                    Return False
                End If
                If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then
                    Return False
                End If
                If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then
                    Return False
                End If
                ' String.Equals compares ordinally, so "on" and "On" count as different.
                If Not Me.EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
                    Return False
                End If

            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Any value other than exactly "On", such as "on" or Nothing, reads as False.
                If Me.myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two constants, so a value written this way reads back
                ' unchanged.
                If value Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
