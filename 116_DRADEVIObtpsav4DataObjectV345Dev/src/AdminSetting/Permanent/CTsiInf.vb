' Holds an enable flag, a text action for a missing specified box, and one CTsiSetting. Copy
' duplicates the two strings and calls the setting's own Copy, while Equals compares the strings
' ordinally before deferring to the setting's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 相手機設定情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTsiInf
        Private myEnable As String = "False"
        ''' <summary>
        ''' New instances start with "Print", so two fresh objects compare equal, but one whose
        ''' value is empty does not.
        ''' </summary>
        Private myNotExistSpecifiedBox As String = "Print"
        Private myTsiSetting As CTsiSetting = New CTsiSetting

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' <summary>
        ''' The property name SetTsiInf differs from its field myTsiSetting; Copy and Equals reach
        ''' the setting only through this property.
        ''' </summary>
        Public Property SetTsiInf() As CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal value As CTsiSetting)
                myTsiSetting = value
            End Set
        End Property

        Public Function Copy() As CTsiInf
            Dim objCopy As CTsiInf

            objCopy = New CTsiInf

            With objCopy
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .SetTsiInf = Me.SetTsiInf.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
