' Pairs an Enable flag and a NotExistSpecifiedBox option with a single CTsiSetting exposed through
' SetTsiInf, where CTsi holds a collection of them. Copy deep-copies that entry through its Copy,
' and Equals compares the three fields in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsiInf
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myTsiSetting As CTsiSetting

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal Value As String)
                myNotExistSpecifiedBox = Value
            End Set
        End Property
        Public Property SetTsiInf() As CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal Value As CTsiSetting)
                myTsiSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' NotExistSpecifiedBox defaults to "Print" here, whereas CTsi starts its property of the
        ''' same name as an empty string; Enable starts as Boolean.FalseString.
        ''' </summary>
        Public Sub New()
            myEnable = System.Boolean.FalseString
            myNotExistSpecifiedBox = "Print"
            myTsiSetting = New CTsiSetting
        End Sub

        Public Function Copy() As CTsiInf
            Dim newobjInfo As New CTsiInf

            With newobjInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .SetTsiInf = Me.SetTsiInf.Copy()
            End With
            Return newobjInfo
        End Function

        ''' <summary>
        ''' Overloads Object.Equals. The string checks are ordinal and case-sensitive, so "print"
        ''' does not match "Print".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not SetTsiInf.Equals(.SetTsiInf) Then Return False
            End With
            Return True

        End Function


    End Class

End Namespace
