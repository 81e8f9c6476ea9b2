Namespace Common
#Region "CCommonCreateCondition"

    ''' <summary>
    ''' cm:create-conditionを表すクラス
    ''' </summary>
    Public Class CCommonCreateCondition

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields start empty so Equals can call String.Equals on a fresh instance without
            ' a null check.
            myAuto = ""
            myOverWrite = ""
        End Sub
#End Region

#Region "Property"

        ''' <summary>Auto</summary>
        Private myAuto As String
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property


        ''' <summary>上書き</summary>
        Private myOverWrite As String
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal value As String)
                myOverWrite = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonCreateCondition</returns>
        Function Copy() As CCommonCreateCondition

            ' Strings are immutable, so copying the two references is enough for an independent
            ' copy.
            Dim ret As New CCommonCreateCondition
            With ret
                .AutoInfo = Me.AutoInfo
                .OverWrite = Me.OverWrite
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            ' Both strings are compared ordinally and case-sensitively. Nothing in a field of this
            ' instance throws NullReferenceException; Nothing on objInfo's side just compares
            ' unequal.
            With objInfo
                'AutoInfo
                If AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                'OverWrite
                If OverWrite.Equals(.OverWrite) = False Then
                    Return False
                End If


            End With

            Return True
        End Function

#End Region

    End Class

#End Region


End Namespace
