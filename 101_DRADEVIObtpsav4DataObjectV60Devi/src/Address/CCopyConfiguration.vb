' Holds the Support and MaxValue strings, both starting empty, with a Copy that assigns them to a
' new instance and an Equals that compares them ordinally.
Namespace Address

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV60.Device.Address")> _
    Public Class CCopyConfiguration

#Region "Member"
        Private mySupport As String = ""
        Private myMaxValue As String = ""
#End Region

#Region "Properties"
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal value As String)
                mySupport = value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal value As String)
                myMaxValue = value
            End Set
        End Property
#End Region

#Region "初期化、複製・一致比較"
        ''' <summary>
        ''' Only immutable strings are assigned, so the copy can be changed without affecting this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CCopyConfiguration

            Dim ObjCopy As New CCopyConfiguration

            '---データのコピー
            With ObjCopy
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With

            Copy = ObjCopy
            ObjCopy = Nothing

        End Function

        ''' <summary>
        ''' Passing Nothing, or having Nothing in this object's Support or MaxValue, throws
        ''' NullReferenceException rather than returning False; Support is compared before MaxValue.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean

            With objInfo
                If (Support.Equals(.Support) = False) Then Return False
                If (MaxValue.Equals(.MaxValue) = False) Then Return False
            End With
            '---すべて等しい場合---
            Return True

        End Function

#End Region

    End Class

End Namespace
