' Holds the searchable-PDF custom file name defaults as three strings: Enable, MaxLength and
' FileNameConfirm, set to "Off", "8" and "Off" by the constructor. IsEnable and IsFileNameConfirm
' are Boolean views over the same fields, mapping True and False to Common_On and Common_Off. They
' are marked XmlIgnore, so only the string forms are serialized. Copy duplicates all three fields.
' Equals treats MaxLength and FileNameConfirm as significant only while Enable is "On".
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Searchable Pdf File Name Create Default of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSearchablePdfFileNameCreate

        Private myEnable As String                  ' Save As Custom Name
        ''' <summary>
        ''' These two public constants are the only values the Boolean setters ever write into
        ''' Enable and FileNameConfirm.
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"
        Private myMaxLength As String
        Private myFileNameConfirm As String

        ' <summary>
        ' Property of Enable
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ' <summary>
        ' Property of MaxLength
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property MaxLength() As String
            Get
                Return Me.myMaxLength
            End Get
            Set(ByVal value As String)
                Me.myMaxLength = value
            End Set
        End Property

        ' <summary>
        ' Property of FileNameConfirm
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property FileNameConfirm() As String
            Get
                Return Me.myFileNameConfirm
            End Get
            Set(ByVal value As String)
                Me.myFileNameConfirm = value
            End Set
        End Property

        '-----------------------------------------------------------------------
        ' NAME  : New
        ' FUNC  : インスタンスを初期化します。
        '-----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
            Me.myEnable = Common_Off
            ' MaxLength is kept as text and is never parsed or range-checked in this class, so any
            ' string a caller or the XML supplies is kept as is.
            Me.myMaxLength = "8"
            Me.myFileNameConfirm = Common_Off
        End Sub

        '-----------------------------------------------------------------------
        ' NAME  : Copy
        ' FUNC  : インスタンスをコピーします。
        '-----------------------------------------------------------------------
        Public Function Copy() As CSearchablePdfFileNameCreate
            Dim objNew As New CSearchablePdfFileNameCreate
            With objNew
                ' Strings are immutable, so copying the references yields an independent instance.
                .Enable = Me.Enable
                .MaxLength = Me.MaxLength
                .FileNameConfirm = Me.FileNameConfirm
            End With
            Return objNew
        End Function

        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : 自インスタンスと自引数中のインスタンスの一致を比較します。
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSearchablePdfFileNameCreate) As Boolean
            With objInfo
                ' Both objInfo and Me.Enable must be non-Nothing here, because members are read
                ' from them directly. String.Equals is ordinal and case-sensitive, so "on" and
                ' "On" differ.
                If (Not Me.Enable.Equals(.Enable)) Then Return False
                ' When Enable is anything other than "On", the dependent fields are ignored. For
                ' example, two "Off" instances with MaxLength "8" and "12" compare equal.
                If (Me.Enable.Equals(Common_On)) Then
                    If (Not Me.MaxLength.Equals(.MaxLength)) Then Return False
                    If (Not Me.FileNameConfirm.Equals(.FileNameConfirm)) Then Return False
                End If
            End With

            Return True
        End Function


        ' <summary>
        ' Compare value of Enable with "On" or "Off".
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter has a side effect: when the field is Nothing or empty, it writes
                ' "Off" back. A later read of Enable, or a serialization, then yields "Off" rather
                ' than the empty value.
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = Common_Off
                End If

                ' Only an exact "On" counts as enabled. Values such as "on" or "Yes" read as False
                ' but stay stored unchanged.
                If Me.myEnable.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = Common_On
                Else
                    Me.myEnable = Common_Off
                End If
            End Set
        End Property

        ' <summary>
        ' Compare value of FileNameConfirm with "On" or "Off".
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFileNameConfirm() As Boolean
            Get
                ' As with IsEnable, reading this property replaces a Nothing or empty
                ' FileNameConfirm with "Off".
                If String.IsNullOrEmpty(Me.myFileNameConfirm) Then
                    Me.myFileNameConfirm = Common_Off
                End If

                ' Case-sensitive match: only the exact value "On" returns True.
                If Me.myFileNameConfirm.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFileNameConfirm = Common_On
                Else
                    Me.myFileNameConfirm = Common_Off
                End If
            End Set
        End Property

    End Class
End Namespace
