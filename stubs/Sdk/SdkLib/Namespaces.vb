' Stand-in for the host SDK's SdkLib namespace (the older SDK library): imported by the plug-in
' (GUI/Setting/Address/SpeedDial/FSingleEdit.vb), nothing of it is used, so it holds no type.

Namespace DRADEVIO.bt.psa.v2.SdkLib
End Namespace
