Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Address

    ''' <summary>
    ''' Definition tree of a program key (DataObjectV23 Address.CProgramKey). Its destination
    ''' and fax line settings have the speed dial's shape.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' As in CAbbr, every member is created at construction, so the full tree can be walked
        ''' from a new CProgramKey. The PROGRAM_KEY ids of Constant.Fixed name its items by path.
        ''' </summary>
        Public Name As New CDefineItem
        ''' <summary>
        ''' Reuses the Abbr type, so the destination settings have the speed dial's shape; this is
        ''' why the PROGRAM_KEY and ABBR SendConfiguration ids read alike.
        ''' </summary>
        Public SendConfiguration As New Parameter.Abbr.CSendConfiguration
        ''' <summary>
        ''' Qualified with Parameter.ProgramKey because Parameter.Abbr also declares a
        ''' CFaxConfiguration. This one keeps the shared Abbr.CFaxCommonMode and adds FaxSendMode in
        ''' place of the internet-fax capability flags.
        ''' </summary>
        Public FaxConfiguration As New Parameter.ProgramKey.CFaxConfiguration
        Public ScanConfiguration As New Parameter.ProgramKey.CScanConfiguration
        Public JobCommonConfiguration As New Parameter.ProgramKey.CJobCommonConfiguration
    End Class

End Namespace

Namespace Define.Objects.Address.Parameter.ProgramKey

    Public Class CFaxConfiguration
        Public FaxCommonMode As New Abbr.CFaxCommonMode
        Public FaxSendMode As New CFaxSendMode
    End Class

    Public Class CFaxSendMode
        Public QuickSend As New CDefineItem
        Public PollingSend As New CDefineItem
        Public PasswordSend As New CDefineItem
        Public FCode As New CDefineItem
        Public TxSUB As New CDefineItem
        Public TxPWD As New CDefineItem
        ''' <summary>
        ''' Timer nests CTimeAccessValue, so the send time is two items, Hour and Minute, reached as
        ''' FaxSendMode.Timer.TimeAccessValue.Hour and .Minute.
        ''' </summary>
        Public Timer As New CTimer
    End Class

    Public Class CTimer
        Public Enable As New CDefineItem
        Public TimeAccessValue As New CTimeAccessValue
    End Class

    Public Class CTimeAccessValue
        Public Hour As New CDefineItem
        Public Minute As New CDefineItem
    End Class

    Public Class CScanConfiguration
        Public Resolution As New CResolution
        Public FileFormat As New CDefineItem
        Public OutputPageMode As New CDefineItem
        Public OriginalImage As New COriginalImage
        Public OriginalSize As New COriginalSize
        Public Zoom As New CZoom
        Public DuplexMode As New CDefineItem
        Public CoverAndDuplex As New CDefineItem
        Public OriginalOrientation As New COriginalOrientation
        Public FullRangeImage As New CDefineItem
        Public Bind As New CBind
        Public SpecialOriginModeType As New CDefineItem
        Public Thick As New CDefineItem
        Public BookCopy As New CBookCopy
        Public DividedReading As New CDefineItem
        Public NegPosReverse As New CDefineItem
        Public NoImageAreaErase As New CDefineItem
        Public DoneStamp As New CDefineItem
        Public OriginalErase As New COriginalErase
    End Class

    Public Class CResolution
        Public Type As New CDefineItem
    End Class

    Public Class COriginalImage
        Public Type As New CDefineItem
    End Class

    Public Class COriginalSize
        Public AutoInfo As New CDefineItem
        Public SizeCode As New CDefineItem
        Public FeedDirection As New CDefineItem
        ''' <summary>
        ''' Dimension and Zoom.XYZoom are both CXYValue, each a separate instance with its own X and
        ''' Y items.
        ''' </summary>
        Public Dimension As New CXYValue
    End Class

    Public Class CZoom
        Public AutoInfo As New CDefineItem
        Public XYZoom As New CXYValue
    End Class

    Public Class CXYValue
        Public X As New CDefineItem
        Public Y As New CDefineItem
    End Class

    Public Class COriginalOrientation
        Public Direction As New CDefineItem
    End Class

    Public Class CBind
        Public AutoInfo As New CDefineItem
        Public Direction As New CDefineItem
    End Class

    Public Class CBookCopy
        Public Enable As New CDefineItem
        Public BookCopyType As New CDefineItem
        ''' <summary>
        ''' Bind here is a single item of the book-copy settings. It is unrelated to the CBind
        ''' object held by CScanConfiguration.Bind.
        ''' </summary>
        Public Bind As New CDefineItem
    End Class

    Public Class COriginalErase
        Public FrameErase As New CDefineItem
        Public Top As New CDefineItem
        Public Bottom As New CDefineItem
        Public Left As New CDefineItem
        Public Right As New CDefineItem
        Public Center As New CDefineItem
    End Class

    ''' <summary>
    ''' Groups the ColorInfo, ImageAdjust and JobInfo objects, whose items carry the
    ''' JobCommonConfiguration_ prefix in PROGRAM_KEY.
    ''' </summary>
    Public Class CJobCommonConfiguration
        Public ColorInfo As New CColorInfo
        Public ImageAdjust As New CImageAdjust
        Public JobInfo As New CJobInfo
    End Class

    Public Class CColorInfo
        Public AutoInfo As New CDefineItem
        Public Mode As New CDefineItem
    End Class

    Public Class CImageAdjust
        Public Density As New CDefineItem
        Public AutoExpo As New CDefineItem
        Public BackGroundDensity As New CDefineItem
        Public Brightness As New CDefineItem
    End Class

    Public Class CJobInfo
        Public JobName As New CDefineItem
    End Class

End Namespace
