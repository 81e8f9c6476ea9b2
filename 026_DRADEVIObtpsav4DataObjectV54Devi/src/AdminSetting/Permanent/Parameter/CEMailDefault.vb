' Holds two number strings, SubjectNo and ContentNo, with a field-by-field copy and comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlType names this type Email in XML, so the serialized name differs from the class name.
    ''' </summary>
    <XmlType("Email")> _
    Public Class CEMailDefault

#Region "Field"

        Private mySubjectNo As String
        Private myContentNo As String

#End Region

#Region "Property"
        Public Property SubjectNo() As String
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set
            Get
                Return mySubjectNo
            End Get
        End Property

        Public Property ContentNo() As String
            Set(ByVal Value As String)
                myContentNo = Value
            End Set
            Get
                Return myContentNo
            End Get
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            ' Both start empty rather than Nothing, so Equals can run on a fresh object.
            mySubjectNo = ""
            myContentNo = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CEMailDefault
            ' Copy returns a separate object with the same two strings.
            Dim objNew As New CEMailDefault

            With objNew
                .SubjectNo = Me.SubjectNo
                .ContentNo = Me.ContentNo
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CEMailDefault) As Boolean
            With objInfo
                ' The numbers are compared as text, so "1" and "01" are unequal. A null objInfo
                ' throws NullReferenceException.
                If Not Me.SubjectNo.Equals(.SubjectNo) Then
                    Return False
                End If
                If Not Me.ContentNo.Equals(.ContentNo) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
