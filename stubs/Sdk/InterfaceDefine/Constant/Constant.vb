' Stand-in for the host SDK's Plugin.InterfaceDefine.Constant namespace: imported by the plug-in
' (Utility/CAbbr.vb), nothing of it is used, so it holds no type.

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Constant
End Namespace
