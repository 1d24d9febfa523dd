' Stand-in for the host SDK's SdkLibV23.Convert and SdkLibV23.LibraryHandler namespaces: imported by
' the plug-in (MainControl/CMfpLoadControl.vb, CMfpWriteControl.vb), nothing of them is used, so
' they hold no type.

Namespace DRADEVIO.bt.psa.v2.SdkLibV23.Convert
End Namespace

Namespace DRADEVIO.bt.psa.v2.SdkLibV23.LibraryHandler
End Namespace
