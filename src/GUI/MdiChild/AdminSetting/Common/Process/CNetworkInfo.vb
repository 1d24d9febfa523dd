Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' This has the same members as CFaxSetting, but every Select has no cases. Getters always
    ''' return an empty string or Nothing, VisibleTargetPanel shows nothing, InitControl sets
    ''' nothing up, and GUIToObject leaves the setting unchanged.
    ''' </summary>
    Public Class CNetworkInfo

#Region "Private Method<NetworkInfo>"
        ''' <summary>
        ''' Get Control Type.
        ''' </summary>
        ''' <param name="objControl">control</param>
        ''' <returns>Control Type.</returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkInfo
            ' This throws InvalidCastException unless objControl is an MfpNetworkInfo. Methods
            ' that cast still fail on a wrong control even though they read nothing from it.
            Return CType(objControl, MfpNetworkInfo)
        End Function
        ''' <summary>
        ''' Get Display Data.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="enmType">Type.</param>
        ''' <returns>Data from GUI.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As Utility.CConst.TypeAdminSetting) As String
            Dim strData As String = ""
            Dim objNetwork As MfpNetworkInfo = GetControlType(objControl)
            ' With no cases the result is always an empty string.
            Select Case enmType
            End Select
            objNetwork = Nothing
            Return strData
        End Function
        ''' <summary>
        ''' Get Text Value.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="enmType">Type.t.</param>
        ''' <returns>Data from GUI.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As Utility.CConst.TypeAdminSetting) As String
            Dim strData As String = ""
            Dim objNetwork As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objNetwork = Nothing
            Return strData
        End Function
        ''' <summary>
        ''' Get Control.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="enmType">Type.</param>
        ''' <returns>Control Detail.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As Utility.CConst.TypeAdminSetting) As Control
            Dim objNetwork As MfpNetworkInfo = GetControlType(objControl)
            ' With no cases this always returns Nothing.
            Select Case enmType
            End Select
            objNetwork = Nothing
            Return Nothing
        End Function
        ''' <summary>
        ''' Get Default Data
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">Original Admin Setting.</param>
        ''' <param name="enmType">Type</param>
        ''' <param name="objControl">Control</param>
        ''' <returns>Default Data</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As Utility.CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String

            Dim strData As String = ""
            ' The setting is never dereferenced, so Nothing is accepted here, unlike in
            ' CFaxSetting.GetDefaultData.
            Dim objSetting As CDeviceAdminSetting = objOriginalDeviceAdminSetting
            Select Case enmType
            End Select
            objSetting = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' Visible Target Panel
        ''' </summary>
        ''' <param name="objControl">Control</param>
        ''' <param name="enmType">Type</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As Utility.CConst.TypeAdminSetting)
            Dim objNetwork As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select
            objNetwork = Nothing
        End Sub

        ''' <summary>
        ''' GUI To Object
        ''' </summary>
        ''' <param name="objControl">objControl</param>
        ''' <param name="objDeviceAdminSetting">objDeviceAdminSetting</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        End Sub
        ''' <summary>
        ''' Init Control.
        ''' </summary>
        ''' <param name="objControl">Control.</param>
        ''' <param name="objParameterInfo">Parameter Info.</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' Only the cast runs, so a wrong control type still throws.
            Dim objNetwork As MfpNetworkInfo = GetControlType(objControl)
            objNetwork = Nothing
        End Sub
        ''' <summary>
        ''' Get Define Item
        ''' </summary>
        ''' <param name="enmType">Type</param>
        ''' <returns>Define Item</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As Utility.CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            ' With no cases this always returns Nothing.
            Select Case enmType
            End Select
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
