' Holds the auto-erase enable flag, erase type and density as strings that start as "False", ""
' and "". Nothing here converts or validates them. Copy and Equals both cover the same three
' fields, Equals comparing ordinally and returning False at the first mismatch.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' オートイレース
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAutoErase

        ''' <summary>有効無効</summary>
        Private myEnable As String = "False"

        ''' <summary>種類</summary>
        Private myType As String = ""

        ''' <summary>濃度</summary>
        Private myDensity As String = ""


        ''' <summary>有効無効</summary>
        Public Property Enable() As String
            Get
                ' Text, not Boolean, so "False" and "false" differ in Equals.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>種類
        ''' Paper = 紙面
        ''' Holepunch = 紙面 +とじ穴
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                ' Any string is stored, not only Paper or Holepunch; Equals dereferences it, so
                ' Nothing must not be assigned.
                myType = value
            End Set
        End Property

        ''' <summary>濃度</summary>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CAutoErase
            ' The default instance has all three fields overwritten, so its defaults never reach
            ' the copy.
            Dim objInstance As New CAutoErase
            With objInstance
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With
            Return objInstance
        End Function


        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
            ' objInfo must not be Nothing; order is Enable, Type, Density.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.Type.Equals(.Type) = False Then
                    Return False
                ElseIf Me.Density.Equals(.Density) = False Then
                    Return False
                End If
            End With
            ' For example, two instances with "True", "Holepunch" and the same Density end here;
            ' one differing field returns False earlier.
            Return True
        End Function

    End Class
End Namespace
