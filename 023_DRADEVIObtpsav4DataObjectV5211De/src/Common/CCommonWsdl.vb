' Pairs an enable string with a nested CCommonWsdlVersion, and copies and compares the nested
' version through that class's own methods.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonWsdl
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into it; assigning Nothing makes
        ''' both throw.
        ''' </summary>
        Private myVersion As CCommonWsdlVersion = New CCommonWsdlVersion()
        Public Property Version() As CCommonWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonWsdlVersion)
                myVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' The version object is cloned, so the copy never shares it with this instance.
        ''' </summary>
        Public Function Copy() As CCommonWsdl
            Dim objCopyInstance As CCommonWsdl = New CCommonWsdl()
            With objCopyInstance
                .Enable = Me.Enable
                .Version = Me.Version.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Enable is compared first, then the version; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonWsdl) As Boolean
            Dim objOtherInstance As CCommonWsdl = objInfo
            If Me.Enable.Equals(objOtherInstance.Enable) = False Then Return False
            If Me.Version.Equals(objOtherInstance.Version) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
