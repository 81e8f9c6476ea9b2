' Wraps a single CTsiSetting together with an Enable text and a NotExistSpecifiedBox text. The
' constructor fills all three so that Copy and Equals can call into the nested setting without a
' Nothing check.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsiInf

        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myTsiSetting As Parameter.CTsiSetting

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property NotExistSpecifiedBox() As String
            Get
                Return (Me.myNotExistSpecifiedBox)
            End Get
            Set(ByVal Value As String)
                Me.myNotExistSpecifiedBox = Value
            End Set
        End Property

        ''' <summary>
        ''' Despite its name, this is an ordinary read-write property that holds the one
        ''' CTsiSetting.
        ''' </summary>
        Public Property SetTsiInf() As Parameter.CTsiSetting
            Get
                Return myTsiSetting
            End Get

            Set(ByVal Value As Parameter.CTsiSetting)
                myTsiSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' The defaults are "False" for Enable and "Print" for NotExistSpecifiedBox, both plain
        ''' text.
        ''' </summary>
        Sub New()
            Me.Enable = "False"
            Me.NotExistSpecifiedBox = "Print"
            Me.myTsiSetting = New Parameter.CTsiSetting()
        End Sub

        Function Copy() As CTsiInf
            Dim objInfo As New CTsiInf
            With objInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .SetTsiInf = Me.SetTsiInf.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The strings use ordinal, case-sensitive String.Equals, and the nested setting uses its
        ''' own Equals. A Nothing argument raises NullReferenceException.
        ''' </summary>
        Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then
                    Return (False)
                End If
                If Not Me.SetTsiInf.Equals(.SetTsiInf) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
