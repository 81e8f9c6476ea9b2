' Holds two string settings, exposed as AutoInfo and OverWrite, with a member-wise Copy and an
' exact-match Equals over both.
Namespace Common
    Public Class CCommonCreateCondition
#Region "メンバー変数・プロパティ"
        ''' <summary>
        ''' Backs the AutoInfo property; the field name and the public property name differ, so code
        ''' outside the class only ever sees AutoInfo.
        ''' </summary>
        Private myAuto As String = ""
        Public Property AutoInfo() As String
            Get
                Return Me.myAuto
            End Get
            Set(ByVal value As String)
                Me.myAuto = value
            End Set
        End Property
        Private myOverWrite As String = ""
        Public Property OverWrite() As String
            Get
                Return Me.myOverWrite
            End Get
            Set(ByVal value As String)
                Me.myOverWrite = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new instance whose two strings equal this one's; changing either on the copy
        ''' does not affect the source.
        ''' </summary>
        Public Function Copy() As CCommonCreateCondition
            Dim objCopy As New CCommonCreateCondition()
            With objCopy
                .AutoInfo = Me.AutoInfo
                .OverWrite = Me.OverWrite
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; a Nothing assigned to this object's AutoInfo would throw
        ''' NullReferenceException at the first test.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) _
                                            As [Boolean]
            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.OverWrite.Equals(.OverWrite) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
