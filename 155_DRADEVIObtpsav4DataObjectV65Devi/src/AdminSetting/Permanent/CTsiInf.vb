' Holds one TSI information block: an enable text, the action text for a missing specified box,
' and a CTsiSetting exposed through the SetTsiInf property. Copy duplicates the strings and copies
' the CTsiSetting through its own Copy. Equals compares the three members in order and stops at
' the first difference.
Namespace AdminSetting.Permanent

    Public Class CTsiInf

        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myTsiSetting As Parameter.CTsiSetting    ' 000 191 2007-02-23

        Public Property Enable() As String
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
            Get
                Return Me.myEnable
            End Get
        End Property

        Public Property NotExistSpecifiedBox() As String
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
        End Property

        Public Property SetTsiInf() As Parameter.CTsiSetting
            Set(ByVal value As Parameter.CTsiSetting)
                Me.myTsiSetting = value
            End Set
            Get
                Return Me.myTsiSetting
            End Get
        End Property

        ''' <summary>
        ''' Constructer
        ''' </summary>
        Public Sub New()
            ' The Boolean False becomes the text False in this String field.
            Me.myEnable = False
            ' The missing-box action starts as the text Print rather than empty.
            Me.myNotExistSpecifiedBox = "Print"
            Me.myTsiSetting = New Parameter.CTsiSetting
        End Sub

        ''' <summary>
        ''' deep copy
        ''' </summary>
        Public Function Copy() As CTsiInf
            Dim bufCTsiInf As New CTsiInf
            With bufCTsiInf
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                ' The nested setting is copied through its own Copy, so the new block does not
                ' share it with this one.
                .SetTsiInf = Me.SetTsiInf.Copy
            End With
            Return bufCTsiInf
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then Return False
                ' The nested setting is compared with CTsiSetting's own Equals.
                If Me.SetTsiInf.Equals(.SetTsiInf) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
