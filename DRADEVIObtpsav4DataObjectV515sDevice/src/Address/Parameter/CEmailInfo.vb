#Region "Imports"

Imports System.Xml.Serialization

#End Region

Namespace Address.Parameter
    ''' <summary>
    ''' This class contain Information of Email
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CEmailInfo

        ' Private variables
        Private mySubjectNo As String
        Private myContentsNo As String
        ''' <summary>
        ''' AttachmentFileSetting is meant to hold one of the two constants below, but the setter
        ''' accepts any string.
        ''' </summary>
        Private myAttachmentFileSetting As String

        ' Definition AttachmentFileSetting
        Public Const ATTACHMENTFILESETTING_MULTIFILE As String = "MultiFile"
        ''' <summary>
        ''' These values are written into the XML exactly as they are, so changing their text
        ''' changes what saved address books contain and what Equals treats as a match.
        ''' </summary>
        Public Const ATTACHMENTFILESETTING_PERFILE As String = "PerFile"

        ''' <summary>
        ''' Display SubjectNo information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Display ContentNo information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ContentsNo() As String
            Get
                Return myContentsNo
            End Get
            Set(ByVal Value As String)
                myContentsNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Display AttachmentFileSetting information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AttachmentFileSetting() As String
            Get
                Return myAttachmentFileSetting
            End Get
            Set(ByVal Value As String)
                myAttachmentFileSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize variables.
            mySubjectNo = "0"
            myContentsNo = "0"
            ' The constructor and SetDefault set the same values: "0", "0" and MultiFile. Change
            ' both together to keep a new object equal to a reset one.
            myAttachmentFileSetting = ATTACHMENTFILESETTING_MULTIFILE
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEmailInfo

            ' Instansiate CEmail
            Dim objEmailInfo As New CEmailInfo

            ' Set processing target
            With objEmailInfo

                ' Copy each elements
                .SubjectNo = Me.SubjectNo
                .ContentsNo = Me.ContentsNo
                .AttachmentFileSetting = Me.AttachmentFileSetting

            End With

            ' Return Value
            Return objEmailInfo
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEmailInfo) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Me.SubjectNo.Equals((.SubjectNo)) = False Then Return False
                If Me.ContentsNo.Equals((.ContentsNo)) = False Then Return False
                ' AttachmentFileSetting is compared case-sensitively, so "perfile" does not match
                ' ATTACHMENTFILESETTING_PERFILE.
                If Me.AttachmentFileSetting.Equals((.AttachmentFileSetting)) = False Then Return False
            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initialize
        ''' </summary>
        ''' <remarks>Define initial value of every setting as default value</remarks>
        Public Sub SetDefault()
            ' SubjectNo and ContentsNo are numbers held as text. "0" is the reset value, not an
            ' empty string, and Equals treats "0" and "" as different.
            mySubjectNo = "0"
            myContentsNo = "0"
            myAttachmentFileSetting = ATTACHMENTFILESETTING_MULTIFILE
        End Sub
    End Class
End Namespace
