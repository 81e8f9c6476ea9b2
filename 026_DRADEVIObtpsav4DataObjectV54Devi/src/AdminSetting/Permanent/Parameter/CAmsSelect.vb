' Holds two string settings, Platen and Adf, that can be duplicated and compared. Copy assigns
' both strings to a new instance, and Equals compares them in that order with ordinal string
' equality.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAmsSelect
#Region "Member Varaiable"
        ''' <summary>
        ''' Both default to "", so Equals does not meet Nothing on a fresh instance. Setting either
        ''' field to Nothing makes Equals throw NullReferenceException when this instance is the one
        ''' called.
        ''' </summary>
        Private myPlaten As String = ""
        Private myAdf As String = ""
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Platen
        '----------------------------------------------------------------------------------------------------
        Public Property Platen() As String
            Get
                Return Me.myPlaten
            End Get
            Set(ByVal Value As String)
                Me.myPlaten = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Adf
        '----------------------------------------------------------------------------------------------------
        Public Property Adf() As String
            Get
                Return Me.myAdf
            End Get
            Set(ByVal Value As String)
                Me.myAdf = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '--------------------------------------------------------------------------------------------
        '　機能：Copy
        '　引数：なし
        '　戻値：CAmsSelect
        '--------------------------------------------------------------------------------------------
        Public Function Copy() As CAmsSelect
            ' Strings are immutable, so copying the references gives a copy that shares nothing
            ' mutable with this one.
            Dim dest As New CAmsSelect

            With dest
                .Platen = Me.Platen
                .Adf = Me.Adf
            End With

            Return dest
        End Function

        '--------------------------------------------------------------------------------------------
        '　機能：Equals
        '　引数：CAmsSelect
        '　戻値：Boolean
        '--------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
            ' objInfo must not be Nothing. Returns False at the first differing field, so Adf is
            ' compared only when Platen matches.
            With objInfo
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                End If
                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
