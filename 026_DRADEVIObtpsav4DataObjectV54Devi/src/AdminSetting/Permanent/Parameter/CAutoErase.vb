' Holds an automatic-erase setting as three strings: an enabled flag, a type and a density. Copy
' transfers the strings to a new instance, and Equals compares enable, type and density in that
' order. No member converts or validates them, so the meaning of each value is left to the code
' that reads them.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoErase
#Region "Member Variable"
        ''' <summary>
        ''' Enable is text with default "False". There is no Boolean accessor in this class, so
        ''' callers compare the string themselves, and Equals treats "False" and "false" as
        ''' different values.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Type and Density default to "", so a fresh instance has no Nothing members for Equals to
        ''' call into.
        ''' </summary>
        Private myType As String = ""
        Private myDensity As String = ""
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Enable
        '----------------------------------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Type
        '----------------------------------------------------------------------------------------------------
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Density
        '----------------------------------------------------------------------------------------------------
        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CAutoErase
            Dim dest As New CAutoErase

            With dest
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
            ' objInfo must not be Nothing. A Nothing member on objInfo only makes that check
            ' return False, while a Nothing member on this instance throws NullReferenceException.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Density.Equals(.Density) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
