Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Forwarding settings: target kind and number, condition, and how the forwarded file is made.
    ''' </summary>
    <Serializable()> _
    Public Class CForwarding
        ' 転送設定情報
#Region "Variable"
        ''' <summary>
        ''' 宛先の回線種別
        ''' </summary>
        Private myLineType As String = ""
        ''' <summary>
        ''' 宛先
        ''' </summary>
        ''' <remarks>FaxG3長、G3短、E-mail長、E-mail短</remarks>
        Private myTo As String = ""
        ''' <summary>
        ''' 条件
        ''' </summary>
        Private myCondition As String = ""

        ''' <summary>
        ''' Kind starts as "None". Only "Abbr" and "Group" are matched by IsLinkedToAbbr and
        ''' IsLinkedToGroupAbbr.
        ''' </summary>
        Private myKind As String = Kind_None
        Private myTargetNo As String = ""
        Private myForwardingFile As New CForwardingFile
        ''' <summary>
        ''' Starts as "AllPage". This holds the same strings as CForwardingFile's OutputPageMode
        ''' constants, but the two are declared separately.
        ''' </summary>
        Private myAttachmentFileSetting As String = AttachmentFileSetting_AllPage
#End Region

#Region "const"
        Public Const Kind_Abbr As String = "Abbr"
        Public Const Kind_Group As String = "Group"
        Public Const Kind_Direct As String = "Direct"
        Public Const Kind_None As String = "None"

        ''' <summary>
        ''' myCondition starts as "", not as ForwardingCondition_None.
        ''' </summary>
        Public Const ForwardingCondition_None As String = "None"
        Public Const ForwardingCondition_Always As String = "Always"
        Public Const ForwardingCondition_Interrupt As String = "Interrupt"
        Public Const AttachmentFileSetting_AllPage As String = "AllPage"
        Public Const AttachmentFileSetting_SeparationPage As String = "SeparationPage"
#End Region

#Region "prpoperty"
        Public Property LineType() As String
            Get
                Return myLineType
            End Get
            Set(ByVal Value As String)
                myLineType = Value
            End Set
        End Property
        ''' <summary>
        ''' The XML element is "To" while the property is ToInfo. Keep ElementName if the property
        ''' is renamed.
        ''' </summary>
        <XmlElement(ElementName:="To")> _
        Public Property ToInfo() As String
            Get
                Return myTo
            End Get
            Set(ByVal Value As String)
                myTo = Value
            End Set
        End Property

        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal Value As String)
                myCondition = Value
            End Set
        End Property

        Public Property Kind() As String
            Get
                Return myKind
            End Get
            Set(ByVal Value As String)
                myKind = Value
            End Set
        End Property

        Public Property TargetNo() As String
            Get
                Return myTargetNo
            End Get
            Set(ByVal Value As String)
                myTargetNo = Value
            End Set
        End Property
        Public Property ForwardingFile() As CForwardingFile
            Get
                Return myForwardingFile
            End Get
            Set(ByVal Value As CForwardingFile)
                myForwardingFile = Value
            End Set
        End Property


        Public Property AttachmentFileSetting() As String
            Get
                Return myAttachmentFileSetting
            End Get
            Set(ByVal Value As String)
                myAttachmentFileSetting = Value
            End Set
        End Property
#End Region

#Region "New"
        ''' <summary>
        ''' Constructorメソッド
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "COPY/Equals"
        ''' <summary>
        ''' 自身の内容をコピーした新しいインスタンスを生成する
        ''' </summary>
        Public Function Copy() As CForwarding
            Dim objKeepCopy As New CForwarding()

            With objKeepCopy
                .LineType = Me.LineType
                .ToInfo = Me.ToInfo
                .Condition = Me.Condition
                .Kind = Me.Kind
                .TargetNo = Me.TargetNo
                ' Deep copy, so the copy does not share the file format settings.
                .ForwardingFile = Me.ForwardingFile.Copy
                .AttachmentFileSetting = Me.AttachmentFileSetting
            End With
            Return objKeepCopy
        End Function
        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CForwarding) As Boolean
            ' objInfo must not be Nothing. Every value is compared case-sensitively.
            With objInfo
                If Me.LineType.Equals(.LineType) = False Then
                    Return False
                End If
                If Me.ToInfo.Equals(.ToInfo) = False Then
                    Return False
                End If
                If Me.Condition.Equals(.Condition) = False Then
                    Return False
                End If
                If Me.Kind.Equals(.Kind) = False Then
                    Return False
                End If
                If Me.TargetNo.Equals(.TargetNo) = False Then
                    Return False
                End If
                If Me.ForwardingFile.Equals(.ForwardingFile) = False Then
                    Return False
                End If
                If Me.AttachmentFileSetting.Equals(.AttachmentFileSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
        ''' <summary>
        ''' 与えられた短縮番号と現在の自身が紐付いているか判定する
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' An unset Kind never links to any number.
            If Kind Is Nothing OrElse "".Equals(Kind) Then
                Return False
            End If

            If Kind_Abbr.Equals(Kind) Then
                ' abbrNo must not be Nothing. The match is exact text, so "01" does not match a
                ' TargetNo of "1".
                If abbrNo.Equals(TargetNo) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 与えられたグループ短縮番号と現在の自身が紐付いているか判定する
        ''' </summary>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' An unset Kind never links to any group number.
            If Kind Is Nothing OrElse "".Equals(Kind) Then
                Return False
            End If

            If Kind_Group.Equals(Kind) Then
                ' groupAbbrNo must not be Nothing. The match is exact text, so "01" and "1"
                ' differ.
                If groupAbbrNo.Equals(TargetNo) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
