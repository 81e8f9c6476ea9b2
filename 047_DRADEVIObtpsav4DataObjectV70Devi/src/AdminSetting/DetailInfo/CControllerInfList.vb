' Defines XML-serializable value objects with hand-written cloning and comparison.
' CControllerInfList groups three collections, and CSensor holds a single color-space string. Each
' class has a Copy that builds a new instance and fills it from the source, and an Equals overload
' that checks members in a fixed order and returns False at the first mismatch. CSensor.IsColor
' turns its string into a flag by comparing it with the class's own default value, so a fresh
' CSensor reports color.
Option Strict On
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    '=========================================================================================
    ' CControllerInfListクラス
    '-----------------------------------------------------------------------------------------
    ' @Class Name   : CControllerInfList
    ' @Date         : 2007/11/02
    '=========================================================================================
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminSetting.DetailInfo")> _
Public Class CControllerInfList

#Region "Member Variables"

        ''' <summary>
        ''' All three collections are created when the object is built, so Copy and Equals can call
        ''' into them right away. If a setter assigns Nothing, those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myControllerDetailList As _
                    New CControllerDetailCollection

        Private myReportPrintList As _
                    New CReportPrintCollection

        Private myPdlInfoList As _
                    New CPdlInfoCollection

#End Region ' Member Variables

#Region "Properties"

        ''' <summary>
        ''' The setter stores the caller's reference as it is, so the caller and this object share
        ''' one collection afterwards. Use Copy when an independent instance is needed.
        ''' </summary>
        Public Property ControllerDetailList() _
                    As CControllerDetailCollection
            Get
                Return Me.myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                Me.myControllerDetailList = value
            End Set
        End Property

        Public Property ReportPrintList() _
                    As CReportPrintCollection
            Get
                Return Me.myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                Me.myReportPrintList = value
            End Set
        End Property

        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return Me.myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                Me.myPdlInfoList = value
            End Set
        End Property

#End Region ' Properties

#Region "Constructor"
        '=========================================================================================
        ' Constructor : New()
        '=========================================================================================
        Public Sub New()

        End Sub

#End Region '"Constructor"

#Region "Public Methods"
        '=========================================================================================
        ' Function    : Copy
        ' @param  : None
        ' @return : オブジェクトのコピー
        ' AdminSetting.DetailInfoから借用
        '=========================================================================================
        Public Function Copy() As CControllerInfList
            ' The new instance starts with its own empty collections, and each of them is replaced
            ' below by the result of the matching collection's Copy.
            Dim objAdminSetting As New CControllerInfList

            ' Copy is delegated to each collection rather than the reference being assigned, so
            ' the clone's list is a separate object. How deep that copy goes depends on each
            ' collection's own Copy.
            objAdminSetting.ControllerDetailList = _
                Me.ControllerDetailList.Copy()

            objAdminSetting.ReportPrintList = _
                Me.ReportPrintList.Copy()

            '----- V1.0 add start 160902 -----
            ' メンバ変数コピー漏れ対応
            objAdminSetting.PdlInfoList = _
                Me.PdlInfoList.Copy
            '----- V1.0 add end 160902 -----

            Return objAdminSetting
        End Function

        '=========================================================================================
        ' Function    : Equals
        ' @param  : objInfo：比較したいオブジェクト
        ' @return : 一致していればtrue,それ以外false
        ' AdminSetting.DetailInfoから借用
        '=========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' The argument must not be Nothing, or the With block throws. This overload does not
            ' override Object.Equals, so a comparison made through an Object-typed reference still
            ' tests reference identity.
            With objInfo
                ' The checks run in the same order as in Copy. For example, if
                ' ControllerDetailList differs, False comes back here and the other two lists are
                ' never compared.
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If

                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If

                '----- V1.0 add start 160902 -----
                ' メンバ変数の比較漏れ対応
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
                '----- V1.0 add end 160902 -----
            End With

            Return True
        End Function

#End Region ' Public Methods

    End Class


    '=========================================================================================
    ' CSensorクラス
    '-----------------------------------------------------------------------------------------
    ' @Class Name   : CSensor
    ' @Date         : 2010/09/13
    '=========================================================================================
    Public Class CSensor

#Region "Constant"

        ''' <summary>
        ''' This one literal is both the default value of the field and the only value IsColor
        ''' accepts as color.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

#End Region 'Constant

#Region "Member Variables"

        ''' <summary>
        ''' A new CSensor starts as "FullColor", so IsColor is True until ColorSpace is changed.
        ''' </summary>
        Private myColorSpace As String = COLORSPACE_COLOR

#End Region 'Member Variables

#Region "Properties"

        Public Property ColorSpace() As String
            Get
                Return Me.myColorSpace
            End Get
            Set(ByVal value As String)
                Me.myColorSpace = value
            End Set
        End Property

#End Region 'Properties

#Region "Constructor"

        Public Sub New()

        End Sub

#End Region '"Constructor"

#Region "Public Methods"

        '=========================================================================================
        ' Function    : Copy
        '-----------------------------------------------------------------------------------------
        ' @param  : None
        ' @return : オブジェクトのディープコピー
        '=========================================================================================
        Public Function Copy() As CSensor
            Dim Info As New CSensor

            ' Strings are immutable in .NET, so sharing the reference gives the same result as
            ' duplicating the text.
            Info.ColorSpace = Me.ColorSpace

            Return Info
        End Function

        '=========================================================================================
        ' Function    : Equals
        '-----------------------------------------------------------------------------------------
        ' @param  : 比較したいオブジェクト
        ' @return : 一致していればtrue,それ以外false
        '=========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "fullcolor" and "FullColor" are
                ' unequal. A Nothing argument value compares as unequal, but a Nothing ColorSpace
                ' on this instance throws.
                If Not Me.ColorSpace.Equals(.ColorSpace) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Public Methods

#Region "Propetries"

        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and "" are handled first, which means the later Equals call is always
                ' made on the constant and never on a Nothing field.
                If Me.myColorSpace Is Nothing OrElse "".Equals(Me.myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    Return True
                End If
                Return False
            End Get
        End Property

#End Region

    End Class

End Namespace
