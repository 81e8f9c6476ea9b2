Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Š©ķ
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Time")> _
    Public Class CTimeValue
        ''' <summary>ąŪ(0~23ĪėĪäĪäĪäĪäĪäĪąĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪąĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä
        ''' <br>System Value(h)╔Š▌░ĪŠäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪ</br></summary>
        Private myHour As String
        ''' <summary>┬ī(0~59ĪėĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪ
        ''' <br>System Value(m)ĪĪĪĪäĪë·╦ńų╠╠╠─¼╚¤╔threxĪäĪäĪäĪąĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪ@@└å·Ų║ķ▒Ī╦ņ└ÕĪéęzęĪŽrüŲ´</br></summary>
        Private myMinute As String

        ''' <summary>ą’Š│└åÕÕ?/summary> 
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                ' Only whole numbers from 0 to 23 are taken. For example, "07" is stored as "7".
                ' "24", "abc", "" and Nothing are silently ignored, and the previous value stays.
                ' That value is "0" from the constructor, including during XML deserialization.
                Dim nValue As Integer = 0
                If Integer.TryParse(value, nValue) Then
                    If nValue > -1 AndAlso nValue < 24 Then
                        myHour = nValue.ToString
                    End If
                End If
            End Set
        End Property


        ''' <summary>┬ī<summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                ' Only 0 to 59 is accepted, and the value is stored in normal form ("05" becomes
                ' "5"). Anything else leaves the current value.
                Dim nValue As Integer = 0
                If Integer.TryParse(value, nValue) Then
                    If nValue > -1 AndAlso nValue < 60 Then
                        myMinute = nValue.ToString
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myHour = "0"
            myMinute = "0"
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪĮß╣¹</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimeValue
            ' The copy goes through the setters, which accept every stored value, because those
            ' values are already normalized.
            Dim objInfo As New CTimeValue
            With objInfo
                .Hour = Hour
                .Minute = Minute
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝ü
        ''' </summary>
        ''' <param name="objInfo">▒Ę╝üŽ±</param>
        ''' <returns>▒╚╝ü╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTimeValue) As Boolean
            With objInfo
                ' Both sides are always normalized by the setters, so this string comparison gives
                ' the same result as comparing the numbers.
                If Not Hour.Equals(.Hour) Then Return False
                If Not Minute.Equals(.Minute) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
