Namespace MainControl

    Partial Public Class CMfpLoadControl

#Region "Main methods"
        ''' <summary>
        ''' Loads the device's data: from the local file under local-file management, otherwise
        ''' from the device through the SDK.
        ''' </summary>
        ''' <returns>True when m_Device holds the loaded device.</returns>
        Private Function executeLoad() As Boolean
            m_LoadResult = False
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfo()
            Else
                loadMfpInfo()
            End If
            Return m_LoadResult
        End Function
#End Region

    End Class

End Namespace
