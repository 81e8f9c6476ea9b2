' Pairs an enable flag, stored as a string for XML, with a nested time value. IsEnable gives a
' Boolean view of the same field and is excluded from serialization, so only the string is
' written.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CTimer

    Private myEnable As String
    Private myTimeAccessValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property TimeAccessValue() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue
        Get
            Return myTimeAccessValue
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue)
            myTimeAccessValue = value
        End Set
    End Property

    ''' <summary>
    ''' A new timer holds "" for Enable, while SetDefault stores "False"; Equals compares these
    ''' strings, so a new timer and a reset timer are not equal.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myTimeAccessValue = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimeAccessValue()
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimer
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimer

        With objNewInfo
            .Enable = Me.Enable
            .TimeAccessValue = Me.TimeAccessValue.Copy()
        End With
        Return objNewInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CTimer) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            End If

            If Not Me.TimeAccessValue.Equals(.TimeAccessValue) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Sub SetDefault()
        ' Assigning Boolean False to the String field stores the text "False".
        myEnable = False
        myTimeAccessValue.SetDefault()
    End Sub

    ''' <summary>
    ''' The getter treats Nothing or "" as False and otherwise converts the text by VB rules, so
    ''' "True" or "False" in any case, or a numeric string like "1", work; other text fails
    ''' conversion. The setter writes "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            If String.IsNullOrEmpty(myEnable) Then
                Return False
            End If
            Return myEnable
        End Get
        Set(ByVal value As Boolean)
            myEnable = value
        End Set
    End Property

End Class
End Namespace
