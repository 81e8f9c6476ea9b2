Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CTimer

#Region "private member"
        ''' <summary>
        ''' A new instance starts with Enable "", which IsEnable reads as False; SetDefault stores
        ''' "False".
        ''' </summary>
        Private myEnable As String = ""
        Private myTimeAccessValue As New CTimeAccessValue
#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' Enableプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' TimeAccessValueプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeAccessValue() As CTimeAccessValue
            Get
                Return myTimeAccessValue
            End Get
            Set(ByVal value As CTimeAccessValue)
                myTimeAccessValue = value
            End Set
        End Property

#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimer
            Dim myTimer As New CTimer()
            With myTimer
                .Enable = Enable
                ' TimeAccessValue goes through its own Copy so the two timers never share it.
                .TimeAccessValue = TimeAccessValue.Copy()
            End With
            Return myTimer
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTimer) As Boolean
            With objInfo
                '1
                If IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If
                '2
                If TimeAccessValue.Equals(.TimeAccessValue) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
        Public Sub SetDefault()
            ' Assigning Boolean False stores the text "False".
            myEnable = False
            ' The existing TimeAccessValue is reset in place, so it must be non-Nothing.
            myTimeAccessValue.SetDefault()
        End Sub

        ''' <summary>Enableが設定されているか、判断する。</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and numeric text. Any other text,
                ' except "", which reads as False, raises InvalidCastException.
                If String.IsNullOrEmpty(myEnable) Then Return False
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
#End Region 'functions of method

    End Class 'Timer

End Namespace
