' Holds an enable flag as text, a fallback value for a missing specified box, and one nested
' parameter object. Copy and Equals both walk these three members in the same order.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    Public Class CTsiInf
        ''' <summary>
        ''' Stored as the string "False" rather than a Boolean, so Equals compares it as exact,
        ''' case-sensitive text.
        ''' </summary>
        Private myEnable As String = "False"
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Private myNotExistSpecifiedBox As String = "Print"
        Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it without a Nothing check.
        ''' </summary>
        Private myTsiSetting As Parameter.CTsiSetting = New Parameter.CTsiSetting
        Property SetTsiInf() As Parameter.CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal value As Parameter.CTsiSetting)
                myTsiSetting = value
            End Set
        End Property
        Function Copy() As CTsiInf
            Dim objCopy As CTsiInf = New CTsiInf()
            objCopy.Enable = Me.Enable
            objCopy.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            ' Assigns the result of the nested object's own Copy instead of the reference this
            ' instance holds.
            objCopy.SetTsiInf = Me.SetTsiInf.Copy()
            Return objCopy
        End Function
        ''' <summary>
        ''' Overloads adds a typed overload and leaves Object.Equals unchanged. It returns False at
        ''' the first differing member. objInfo must not be Nothing, because With dereferences it.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox)) Then
                    Return False
                End If
                If Not (Me.SetTsiInf.Equals(.SetTsiInf)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
