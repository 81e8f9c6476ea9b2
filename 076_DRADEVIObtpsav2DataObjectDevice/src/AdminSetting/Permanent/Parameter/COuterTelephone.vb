' Holds a Sound flag as text, with an IsSound Boolean view, and a CallTime chosen from string
' constants. CallTime defaults to "20". Copy duplicates both strings. Equals compares them
' literally, so only the exact stored text counts, not the value it represents.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COuterTelephone

        ''' <summary>
        ''' These constants run from "5" to "240" and are the intended CallTime values. The setter
        ''' does not check against them, so "45" or "" would be stored and serialized as given.
        ''' </summary>
        Public Const CallTime_5sec As String = "5"
        Public Const CallTime_10sec As String = "10"
        Public Const CallTime_15sec As String = "15"
        Public Const CallTime_20sec As String = "20"
        Public Const CallTime_25sec As String = "25"
        Public Const CallTime_30sec As String = "30"
        Public Const CallTime_60sec As String = "60"
        Public Const CallTime_90sec As String = "90"
        Public Const CallTime_120sec As String = "120"
        Public Const CallTime_150sec As String = "150"
        Public Const CallTime_180sec As String = "180"
        Public Const CallTime_210sec As String = "210"
        Public Const CallTime_240sec As String = "240"

#Region " Enum "

#End Region

        ' Private variable declaration
        Private mySound As String
        ''' <summary>
        ''' Both fields are strings. Sound holds "True"/"False"-style text that IsSound interprets,
        ''' and CallTime holds one of the constant texts above.
        ''' </summary>
        Private myCallTime As String

#Region "Public Property"

        Public Property Sound() As String
            Get
                Return mySound
            End Get
            Set(ByVal value As String)
                mySound = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access CallTime
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property CallTime() As String
            Get
                Return myCallTime
            End Get
            Set(ByVal value As String)
                myCallTime = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            mySound = False
            ' The line before this one assigns the Boolean False to the String field mySound,
            ' which VB turns into the text "False". CallTime starts at CallTime_20sec, which is
            ' "20".
            myCallTime = CallTime_20sec

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied OuterTelephone object</returns>
        Public Function Copy() As COuterTelephone

            Dim objResult As New COuterTelephone()
            With objResult
                ' Both values are immutable strings, so assigning them gives an independent copy.
                .Sound = Sound
                .CallTime = CallTime
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As COuterTelephone) As Boolean

            With objInfo
                ' This compares text, so Sound values of "True" and "true" differ here even though
                ' IsSound reads True for both.
                If Sound.Equals(.Sound) = False Then Return False
                If CallTime.Equals(.CallTime) = False Then Return False
                Return True
            End With

        End Function
#End Region
        ''' <summary>
        ''' XmlIgnore keeps this view out of the XML, so only Sound is serialized. CBool accepts
        ''' "True"/"False" in any case and numeric text, and throws an InvalidCastException on text
        ''' such as "". Setting IsSound = False stores "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSound() As Boolean
            Get
                Return CBool(mySound)
            End Get
            Set(ByVal value As Boolean)
                mySound = CStr(value)
            End Set
        End Property

    End Class

End Namespace
