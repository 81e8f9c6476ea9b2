' Describes a page request as a type string, a page range and a single page string, with a deep
' copy and a field-by-field comparison. The range is a CCommonOffsetRange created with the
' instance, and Copy and Equals go through that class's own methods.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonRequestPageCondition
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into it; assigning Nothing makes
        ''' both throw.
        ''' </summary>
        Private myRequestRange As CCommonOffsetRange = New CCommonOffsetRange()
        Public Property RequestRange() As CCommonOffsetRange
            Get
                Return myRequestRange
            End Get
            Set(ByVal Value As CCommonOffsetRange)
                myRequestRange = Value
            End Set
        End Property
        Private mySpecifiedPage As String = ""
        Public Property SpecifiedPage() As String
            Get
                Return mySpecifiedPage
            End Get
            Set(ByVal Value As String)
                mySpecifiedPage = Value
            End Set
        End Property
        ''' <summary>
        ''' The range is cloned, so editing the copy's RequestRange leaves this instance unchanged.
        ''' </summary>
        Public Function Copy() As CCommonRequestPageCondition
            Dim objCopyInstance As CCommonRequestPageCondition = New CCommonRequestPageCondition()
            With objCopyInstance
                .Type = Me.Type
                .RequestRange = Me.RequestRange.Copy()
                .SpecifiedPage = Me.SpecifiedPage
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Stops at the first mismatch among Type, RequestRange and SpecifiedPage; objInfo must not
        ''' be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonRequestPageCondition) As Boolean
            Dim objOtherInstance As CCommonRequestPageCondition = objInfo
            If Me.Type.Equals(objOtherInstance.Type) = False Then Return False
            If Me.RequestRange.Equals(objOtherInstance.RequestRange) = False Then Return False
            If Me.SpecifiedPage.Equals(objOtherInstance.SpecifiedPage) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
