' Holds two box error settings, Over4Digit and UnregisteredBox, kept as strings. Copy duplicates
' both, and Equals compares both ordinally.
Namespace AdminSetting.Permanent.Parameter
    Public Class CBoxError

#Region "Member Variable"
        ''' <summary>
        ''' Both default to "". The class gives them no Boolean or enum view, so their values are
        ''' whatever the caller stores.
        ''' </summary>
        Private myOver4Digit As String = ""
        Private myUnregisteredBox As String = ""
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Over4Digit
        '----------------------------------------------------------------------------------------------------
        Public Property Over4Digit() As String
            Get
                Return Me.myOver4Digit
            End Get
            Set(ByVal Value As String)
                Me.myOver4Digit = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：UnregisteredBox
        '----------------------------------------------------------------------------------------------------
        Public Property UnregisteredBox() As String
            Get
                Return Me.myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                Me.myUnregisteredBox = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CBoxError
            Dim dest As New CBoxError

            ' Both members are strings, so the new instance shares nothing mutable with this one.
            With dest
                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
            ' objInfo must not be Nothing. Over4Digit is checked first, and UnregisteredBox is
            ' checked only when it matches.
            With objInfo
                If Me.Over4Digit.Equals(.Over4Digit) = False Then
                    Return False
                End If
                If Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
