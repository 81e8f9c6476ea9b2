' Groups an authentication custom-pattern configuration for XML serialization: a select setting,
' separate copy and scan custom patterns, and an On/Off flag kept as text. The serializer writes
' the flag only through the string property, while IsEveryUserPatternEnable gives code a Boolean
' view of the same field. Copy and Equals both walk the four parts in the same order and hand each
' child object to its own Copy or Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace UserAuth

    Public Class CAuthCustomPatternSetting

#Region "<< Const >>"

        ''' <summary>
        ''' 設定値 (On) を表します。
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' 設定値 (Off) を表します。
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "<< Members >>"

        Private mySelect As CPatternSettingSelect

        Private myCopyCustomPattern As CCustomPatternSetting

        Private myScanCustomPattern As CCustomPatternSetting

        ''' <summary>
        ''' Holds the serialized text of the flag; the constructor starts it at COMMON_OFF.
        ''' </summary>
        Private myEveryUserPatternEnable As String
#End Region

#Region "<< Constructor >>"

        ''' <summary>
        ''' Every child object is created here, so Copy and Equals can dereference them unless a
        ''' setter later assigns Nothing.
        ''' </summary>
        Public Sub New()
            mySelect = New CPatternSettingSelect
            myCopyCustomPattern = New CCustomPatternSetting
            myScanCustomPattern = New CCustomPatternSetting
            myEveryUserPatternEnable = COMMON_OFF
        End Sub

#End Region

#Region "<< Properties >>"

        <XmlElement(ElementName:="Select")> _
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal value As CPatternSettingSelect)
                mySelect = value
            End Set
        End Property

        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal value As CCustomPatternSetting)
                myCopyCustomPattern = value
            End Set
        End Property

        <XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal value As CCustomPatternSetting)
                myScanCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' EveryUserPatternEnableを設定します。（On/Off）
        ''' </summary>
        ''' <value>EveryUserPatternEnableの設定値</value>
        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Any stored value other than COMMON_ON, such as Nothing or an unexpected string
                ' read from XML, reads as False.
                If Me.myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Without an attribute, XmlSerializer uses the property name as the element name, and the
        ''' setter stores any string as given without checking for On or Off.
        ''' </summary>
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal value As String)
                myEveryUserPatternEnable = value
            End Set
        End Property

#End Region

#Region "<< Method >>"

        ''' <summary>
        ''' Starts from a new instance and replaces each default child with that child's own Copy
        ''' result; a child set to Nothing raises NullReferenceException here.
        ''' </summary>
        Public Function Copy() As CAuthCustomPatternSetting
            Dim result As New CAuthCustomPatternSetting
            With result
                .SelectData = SelectData.Copy
                .CopyCustomPattern = CopyCustomPattern.Copy
                .ScanCustomPattern = ScanCustomPattern.Copy
                .EveryUserPatternEnable = EveryUserPatternEnable
            End With
            Return result
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so this runs only when the argument is
        ''' typed as CAuthCustomPatternSetting; a Nothing argument throws, and the first mismatch
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo
                If SelectData.Equals(.SelectData) = False Then
                    Return False
                End If

                If Not CopyCustomPattern.Equals(.CopyCustomPattern) Then
                    Return False
                End If

                If Not ScanCustomPattern.Equals(.ScanCustomPattern) Then
                    Return False
                End If

                ' String.Equals compares ordinally, so "on" and "On" differ; a Nothing stored
                ' value throws here.
                If Not EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
