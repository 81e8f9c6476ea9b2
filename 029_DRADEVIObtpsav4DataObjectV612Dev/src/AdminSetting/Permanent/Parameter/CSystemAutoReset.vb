Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' systembug└¹▐âë÷┐┌╚▌
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemAutoReset
        ''' <summary>systembug└¹▐âë÷.</summary>
        Private myEnable As String
        ''' <summary>systembug└¹▐âë÷ù═âĪ<</summary>
        Private myDefault As String
        ''' <summary>systemĀ÷Ż╦Ūąg└¹▐âë÷┬¼╝Ū¬ĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪ</summary>
        Private myTime As String

        ''' <summary>systembug└¹▐âë÷.</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>systembug└¹▐âë÷ì╚ù═âĪ<</summary>
        Public Property DefaultInfo() As String
            Get
                ' The XML element is named after the property, DefaultInfo, not after the field.
                Return myDefault
            End Get
            Set(ByVal Value As String)
                myDefault = Value
            End Set
        End Property

        ''' <summary>systemĀ÷Ż╦Ūąg└¹▐âë÷┬¼╝Ū<</summary>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable is text that starts as "False". Equals is case-sensitive, so "false" counts
            ' as a different value.
            myEnable = "False"
            myDefault = ""
            myTime = ""
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬Ī</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemAutoReset
            Dim objInfo As New CSystemAutoReset
            With objInfo
                .Enable = Enable
                .DefaultInfo = DefaultInfo
                .Time = Time
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚ĪĮP░É
        ''' </summary>
        ''' <param name="objInfo">▒╚╝╔Ž±</param>
        ''' <returns>▒╚╝Į░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean
            ' A Nothing argument throws NullReferenceException. All three values are compared as
            ' exact strings.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not DefaultInfo.Equals(.DefaultInfo) Then Return False
                If Not Time.Equals(.Time) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
