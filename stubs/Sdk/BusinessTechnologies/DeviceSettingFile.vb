' Stand-in for the host SDK's DRADEVIO.BusinessTechnologies.File.DeviceSettingFile namespace: imported
' by the plug-in (MainControl/CMfpLoadControl.vb, CMfpWriteControl.vb), nothing of it is used, so it
' holds no type.

Namespace DRADEVIO.BusinessTechnologies.File.DeviceSettingFile
End Namespace
