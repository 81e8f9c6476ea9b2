Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 時刻設定を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Time")> _
    Public Class CTimeValue

#Region "Fields"
        ''' <summary>時間</summary>
        Private myHour As String = "0"
        ''' <summary>分</summary>
        Private myMinute As String = "0"

#End Region


#Region "Properties"
        Public Property Hour() As String
            Get
                Return myHour
            End Get

            Set(ByVal value As String)
                ' Input that fails to parse or falls outside 0 to 23 is ignored silently, and the
                ' previous hour is kept. A valid value is stored in normalized form, so " 07"
                ' becomes "7".
                Dim intHour As Integer = 0
                If (Integer.TryParse(value, intHour) AndAlso _
                    intHour > -1 AndAlso intHour < 24) Then
                    myHour = intHour.ToString()
                End If
            End Set
        End Property

        Public Property Minute() As String
            Get
                Return myMinute
            End Get

            Set(ByVal value As String)
                ' Minutes follow the same rule within 0 to 59: "60" is ignored and "05" becomes
                ' "5".
                Dim intMinute As Integer = 0
                If (Integer.TryParse(value, intMinute) AndAlso _
                    intMinute > -1 AndAlso intMinute < 60) Then
                    myMinute = intMinute.ToString()
                End If
            End Set
        End Property

#End Region

#Region "Constructors"
        Public Sub New()
        End Sub

#End Region

        ''' <summary>
        ''' コピーを生成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimeValue
            Dim objNew As New CTimeValue

            With objNew
                ' The copy goes through the setters. The stored values are already normalized, so
                ' they pass through unchanged.
                .Hour = Hour
                .Minute = Minute
            End With

            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CTimeValue) As Boolean

            With objInfo
                ' Because the setters normalize, hours set as "07" and "7" compare equal here.
                ' objInfo must not be Nothing.
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
