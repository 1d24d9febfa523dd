' Stand-in for the host SDK's DataObjectV23 (Device.Address.Parameter: CScanConfiguration and
' CJobCommonConfiguration with their parts: how a program key reads the original).
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter

    ''' <summary>How a program key reads the original: resolution, format, size, sides, erase, ...</summary>
    Public Class CScanConfiguration
        Inherits CDataObject(Of CScanConfiguration)

        Public Resolution As New CResolution
        Public FileFormat As String = ""
        Public OutputPageMode As String = ""
        Public OriginalImage As New COriginalImage
        Public OriginalSize As New COriginalSize
        Public Zoom As New CZoom
        Public OriginalOrientation As New COriginalOrientation
        Public Bind As New CBind
        Public BookCopy As New CBookCopy
        Public OriginalErase As New COriginalErase
        Public SpecialOriginModeType As String = ""
        Public DuplexMode As String = Boolean.FalseString
        Public CoverAndDuplex As String = Boolean.FalseString
        Public FullRangeImage As String = Boolean.FalseString
        Public Thick As String = Boolean.FalseString
        Public DividedReading As String = Boolean.FalseString
        Public NegPosReverse As String = Boolean.FalseString
        Public NoImageAreaErase As String = Boolean.FalseString
        Public DoneStamp As String = Boolean.FalseString

        <XmlIgnore()> _
        Public Property IsDuplexMode() As Boolean
            Get
                Return CFlagText.IsTrue(DuplexMode)
            End Get
            Set(ByVal value As Boolean)
                DuplexMode = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsCoverAndDuplex() As Boolean
            Get
                Return CFlagText.IsTrue(CoverAndDuplex)
            End Get
            Set(ByVal value As Boolean)
                CoverAndDuplex = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFullRangeImage() As Boolean
            Get
                Return CFlagText.IsTrue(FullRangeImage)
            End Get
            Set(ByVal value As Boolean)
                FullRangeImage = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsThick() As Boolean
            Get
                Return CFlagText.IsTrue(Thick)
            End Get
            Set(ByVal value As Boolean)
                Thick = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDividedReading() As Boolean
            Get
                Return CFlagText.IsTrue(DividedReading)
            End Get
            Set(ByVal value As Boolean)
                DividedReading = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsNegPosReverse() As Boolean
            Get
                Return CFlagText.IsTrue(NegPosReverse)
            End Get
            Set(ByVal value As Boolean)
                NegPosReverse = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsNoImageAreaErase() As Boolean
            Get
                Return CFlagText.IsTrue(NoImageAreaErase)
            End Get
            Set(ByVal value As Boolean)
                NoImageAreaErase = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDoneStamp() As Boolean
            Get
                Return CFlagText.IsTrue(DoneStamp)
            End Get
            Set(ByVal value As Boolean)
                DoneStamp = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CResolution
        Inherits CDataObject(Of CResolution)

        Public Type As String = ""

    End Class

    Public Class COriginalImage
        Inherits CDataObject(Of COriginalImage)

        Public Type As String = ""

    End Class

    ''' <summary>The original size: detected (AutoInfo), a standard size, or a custom size in Dimension.</summary>
    Public Class COriginalSize
        Inherits CDataObject(Of COriginalSize)

        Public AutoInfo As String = Boolean.FalseString
        Public SizeCode As String = ""
        Public FeedDirection As String = ""
        Public Dimension As New CXYValue("30")

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CFlagText.IsTrue(AutoInfo)
            End Get
            Set(ByVal value As Boolean)
                AutoInfo = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>The zoom: automatic, or the X and Y ratios.</summary>
    Public Class CZoom
        Inherits CDataObject(Of CZoom)

        Public AutoInfo As String = Boolean.FalseString
        Public XYZoom As New CXYValue("1")

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CFlagText.IsTrue(AutoInfo)
            End Get
            Set(ByVal value As Boolean)
                AutoInfo = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>A pair of values as texts.</summary>
    Public Class CXYValue
        Inherits CDataObject(Of CXYValue)

        Public X As String = ""
        Public Y As String = ""

        Public Sub New()
        End Sub

        ''' <summary>Both values set to the text given.</summary>
        Public Sub New(ByVal strValue As String)
            X = strValue
            Y = strValue
        End Sub

    End Class

    Public Class COriginalOrientation
        Inherits CDataObject(Of COriginalOrientation)

        Public Direction As String = ""

    End Class

    ''' <summary>The binding side: detected (AutoInfo) or the direction given.</summary>
    Public Class CBind
        Inherits CDataObject(Of CBind)

        Public Enable As String = Boolean.FalseString
        Public AutoInfo As String = Boolean.FalseString
        Public Direction As String = ""

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CFlagText.IsTrue(Enable)
            End Get
            Set(ByVal value As Boolean)
                Enable = CFlagText.ToText(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CFlagText.IsTrue(AutoInfo)
            End Get
            Set(ByVal value As Boolean)
                AutoInfo = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CBookCopy
        Inherits CDataObject(Of CBookCopy)

        Public Enable As String = Boolean.FalseString
        Public BookCopyType As String = ""
        Public Bind As String = ""

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CFlagText.IsTrue(Enable)
            End Get
            Set(ByVal value As Boolean)
                Enable = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    ''' <summary>Frame erase: on or off, and the widths of each side and of the centre.</summary>
    Public Class COriginalErase
        Inherits CDataObject(Of COriginalErase)

        Public FrameErase As String = Boolean.FalseString
        Public Top As String = "0"
        Public Bottom As String = "0"
        Public Left As String = "0"
        Public Right As String = "0"
        Public Center As String = "0"

        <XmlIgnore()> _
        Public Property IsFrameErase() As Boolean
            Get
                Return CFlagText.IsTrue(FrameErase)
            End Get
            Set(ByVal value As Boolean)
                FrameErase = CFlagText.ToText(value)
            End Set
        End Property

        Public ReadOnly Property TopValue() As Integer
            Get
                Return CInt(Val(Top))
            End Get
        End Property

        Public ReadOnly Property BottomValue() As Integer
            Get
                Return CInt(Val(Bottom))
            End Get
        End Property

        Public ReadOnly Property LeftValue() As Integer
            Get
                Return CInt(Val(Left))
            End Get
        End Property

        Public ReadOnly Property RightValue() As Integer
            Get
                Return CInt(Val(Right))
            End Get
        End Property

        Public ReadOnly Property CenterValue() As Integer
            Get
                Return CInt(Val(Center))
            End Get
        End Property

    End Class

    ''' <summary>Colour, image adjustment and job name of a program key's job.</summary>
    Public Class CJobCommonConfiguration
        Inherits CDataObject(Of CJobCommonConfiguration)

        Public ColorInfo As New CColorInfo
        Public ImageAdjust As New CImageAdjust
        Public JobInfo As New CJobInfo

    End Class

    ''' <summary>The colour: automatic, or the mode given ("FullColor", "Grayscale", "Black").</summary>
    Public Class CColorInfo
        Inherits CDataObject(Of CColorInfo)

        Public AutoInfo As String = Boolean.FalseString
        Public Mode As String = ""

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CFlagText.IsTrue(AutoInfo)
            End Get
            Set(ByVal value As Boolean)
                AutoInfo = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CImageAdjust
        Inherits CDataObject(Of CImageAdjust)

        Public Density As String = ""
        Public AutoExpo As String = Boolean.FalseString
        Public BackGroundDensity As String = ""
        Public Brightness As String = ""

        <XmlIgnore()> _
        Public Property IsAutoExpo() As Boolean
            Get
                Return CFlagText.IsTrue(AutoExpo)
            End Get
            Set(ByVal value As Boolean)
                AutoExpo = CFlagText.ToText(value)
            End Set
        End Property

    End Class

    Public Class CJobInfo
        Inherits CDataObject(Of CJobInfo)

        Public JobName As String = ""

    End Class

End Namespace
