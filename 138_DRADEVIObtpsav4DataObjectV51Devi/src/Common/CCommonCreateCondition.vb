' Holds two string flags that control data creation, both starting empty. Copy duplicates them
' into a new instance, and Equals compares them ordinally, AutoInfo first.
Namespace Common

    Public Class CCommonCreateCondition

#Region "   Member Definition   "

        '自動で生成するかどうか
        Private myAuto As String = ""
        '同一のTBSIDのデータがある場合、上書きするかどうか
        Private myOverWrite As String = ""

#End Region

#Region "   Property Definition  "

        '自動で生成するかどうか
        Public Property AutoInfo() As String
            Set(ByVal Value As String)
                myAuto = Value
            End Set
            Get
                Return (myAuto)
            End Get
        End Property

        '同一のTBSIDのデータがある場合、上書きするかどうか
        Public Property OverWrite() As String
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
            Get
                Return (myOverWrite)
            End Get
        End Property


#End Region

#Region "  Methods  "
        ''' <summary>
        ''' The two strings are shared with the new object, which is enough because strings cannot
        ''' be changed in place.
        ''' </summary>
        Public Function Copy() As CCommonCreateCondition
            Dim newClass As New CCommonCreateCondition()

            With newClass
                .AutoInfo = Me.AutoInfo
                .OverWrite = Me.OverWrite
            End With

            Return (newClass)
        End Function

        ''' <summary>
        ''' Returns False as soon as either string differs. Example: AutoInfo "1" against "1"
        ''' passes, then OverWrite alone decides. Both strings on this object and objInfo itself
        ''' must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            With objInfo
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return (False)
                End If
                If Me.OverWrite.Equals(.OverWrite) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

#End Region

    End Class


End Namespace
