' Holds a PBX setting: an enable flag, stored as the string "False" by default, and an outline
' access code string. Copy transfers both strings to a new instance, and Equals compares them in
' order.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPbx

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' No Boolean view wraps this flag in this class, so callers read and write the string
        ''' directly.
        ''' </summary>
        Private myEnable As String = "False"
        Private myOutlineAccessCode As String = ""

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>Outline Access Code</summary>
        Public Property OutlineAccessCode() As String
            Get
                Return myOutlineAccessCode
            End Get
            Set(ByVal value As String)
                myOutlineAccessCode = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPbx</returns>
        Public Function Copy() As CPbx
            Dim newObj As New CPbx
            With newObj
                .Enable = Enable
                .OutlineAccessCode = OutlineAccessCode
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CPbx) As Boolean
            ' Precondition: objInfo is not Nothing. Enable is compared as text, so "false" and
            ' "False" are unequal.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not OutlineAccessCode.Equals(.OutlineAccessCode) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
