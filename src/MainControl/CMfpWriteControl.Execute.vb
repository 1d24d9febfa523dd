Namespace MainControl

    Partial Public Class CMfpWriteControl

#Region "Main methods"
        ''' <summary>
        ''' Writes the device's data: to the local file under local-file management, otherwise to
        ''' the device through the SDK.
        ''' </summary>
        ''' <returns>True when the data was written and m_Device holds it as stored.</returns>
        Private Function executeWrite() As Boolean
            m_LoadResult = False
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
            Else
                writeMfpInfo()
            End If
            Return m_LoadResult
        End Function
#End Region

    End Class

End Namespace
