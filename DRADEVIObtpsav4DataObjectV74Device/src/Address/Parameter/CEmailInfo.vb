' Stores an email subject number, a contents number and an attachment mode as strings for XML
' serialization. The constructor and SetDefault both produce "0", "0" and MultiFile. Copy and
' Equals handle all three fields, so a reset object equals a new one.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CEmailInfo
        'add 2010/04/21
        Public Const ATTACHMENTFILESETTING_MULTIFILE As String = "MultiFile"
        ''' <summary>
        ''' These two public constants are the AttachmentFileSetting values the class itself uses.
        ''' The setter checks nothing, so any other text is stored and compared as it is.
        ''' </summary>
        Public Const ATTACHMENTFILESETTING_PERFILE As String = "PerFile"
        'end add 2010/04/21

        Private mySubjectNo As String                    ' SubjectNo
        ' //UPD 2012/2/21 --S
        Private myContentsNo As String                    ' ContentsNo
        ' //UPD 2012/2/21 --E
        'add 2010/04/21
        Private myAttachmentFileSetting As String
        'end add 2010/04/21

        Public Sub New()
            mySubjectNo = "0"
            myContentsNo = "0"
            ' The default attachment mode is the MultiFile constant, the same value SetDefault
            ' writes back.
            myAttachmentFileSetting = ATTACHMENTFILESETTING_MULTIFILE
        End Sub

        Public Function Copy() As CEmailInfo
            Dim cInfo As New CEmailInfo
            With cInfo
                .SubjectNo = SubjectNo                      ' SubjectNo
                .ContentsNo = ContentsNo   ' ContentsNo
                .AttachmentFileSetting = AttachmentFileSetting          ' AttachmentFileSetting
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Stops at the first mismatch in SubjectNo, ContentsNo, AttachmentFileSetting order, and
        ''' the comparison is case-sensitive, so "multifile" would not equal
        ''' ATTACHMENTFILESETTING_MULTIFILE.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEmailInfo) As Boolean
            With objInfo

                If (SubjectNo.Equals(.SubjectNo) = False) Then                ' SubjectNo
                    Return False
                ElseIf (ContentsNo.Equals(.ContentsNo) = False) Then             ' ContentsNo
                    Return False
                ElseIf (AttachmentFileSetting.Equals(.AttachmentFileSetting) = False) Then  ' AttachmentFileSetting
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

        ''' <summary>
        ''' Restores every field to the constructor's values, so afterwards Equals(New CEmailInfo())
        ''' returns True.
        ''' </summary>
        Public Sub SetDefault()
            mySubjectNo = "0"
            myContentsNo = "0"
            'add 2010/04/21
            myAttachmentFileSetting = ATTACHMENTFILESETTING_MULTIFILE
            'end add 2010/04/21
        End Sub

#Region "プロパティ"
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal value As String)
                mySubjectNo = value
            End Set
        End Property

        Public Property ContentsNo() As String
            Get
                Return myContentsNo
            End Get
            Set(ByVal value As String)
                myContentsNo = value
            End Set
        End Property

        'add 2010/04/21 +++
        Public Property AttachmentFileSetting() As String
            Get
                Return myAttachmentFileSetting
            End Get
            Set(ByVal value As String)
                myAttachmentFileSetting = value
            End Set
        End Property
        'add 2010/04/21 ---
#End Region

    End Class

End Namespace
