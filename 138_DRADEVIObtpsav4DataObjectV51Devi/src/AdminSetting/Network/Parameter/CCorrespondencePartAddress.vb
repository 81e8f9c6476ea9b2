' Wraps a single CPfsInfoList so that it serializes as a CorrespondencePartAddress type, with Copy
' and Equals handing the work to the list's own Copy and Equals.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="CorrespondencePartAddress")> _
    Public Class CCorrespondencePartAddress

#Region "Member"
        ''' <summary>Pfs情報一覧</summary>
        Private myPfsInfoList As CPfsInfoList
#End Region

#Region "Property"

        ''' <summary>Pfs情報一覧</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PfsInfoList() As CPfsInfoList
            Get
                Return myPfsInfoList
            End Get
            Set(ByVal value As CPfsInfoList)
                myPfsInfoList = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Copy and Equals both call through PfsInfoList, so it must not be Nothing when they
            ' run; starting with an empty list meets that for a freshly built object, but a later
            ' assignment of Nothing does not.
            Me.myPfsInfoList = New CPfsInfoList
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCorrespondencePartAddress
            Dim objNew As New CCorrespondencePartAddress

            With objNew
                .PfsInfoList = Me.PfsInfoList.Copy()
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCorrespondencePartAddress) As Boolean

            ' objInfo must not be Nothing, since its PfsInfoList is read directly; the result is
            ' whatever CPfsInfoList.Equals reports for the two lists.
            With objInfo
                Return (Me.PfsInfoList.Equals(.PfsInfoList))
            End With

        End Function

#End Region
    End Class
End Namespace
