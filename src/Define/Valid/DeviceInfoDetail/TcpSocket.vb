' Checks a TCP socket network setting against its definition object one field at a time, using the
' inherited chkDefineItem, and records each mismatch with setErrorItem under a TCP_SOCKET
' constant. Errors collect in the shared Validater.ErrorLists, which Valids clears first and then
' reads to decide its result.
Namespace Define.Valid.DeviceInfoDetail
Public Class TcpSocket
    Inherits Valid.Check.CommonCheck

    Public Shared Function Valids(ByVal objCheckObject As DataObjectV23.Device.AdminSetting.Network.CTcpSocket, _
                                    ByVal objDefObject As Objects.DeviceInfoDetail.CTcpSocket, _
                                    ByVal objDeviceInfo As DataObjectV23.CDevice) As Boolean

        ' Clearing first stops errors left by an earlier validation from making this call return
        ' False.
        Validater.ErrorLists.Clear()

        With objCheckObject

            '/* Enable */
            If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(Constant.Fixed.TCP_SOCKET.Enable)

            ' The port, SSL and ASCII items are checked only when the socket is enabled, and each
            ' dependent port number is checked only when its own switch is on.
            If .IsEnable Then
                '/* PortNo */
                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then setErrorItem(Constant.Fixed.TCP_SOCKET.PortNo)
                '/* UserSslTsl */
                If Not chkDefineItem(.UserSslTsl, objDefObject.UserSslTsl) Then setErrorItem(Constant.Fixed.TCP_SOCKET.UserSslTsl)
                '/* SslPortNo */
                If .IsUserSslTsl Then
                    If Not chkDefineItem(.SslPortNo, objDefObject.SslPortNo) Then setErrorItem(Constant.Fixed.TCP_SOCKET.SslPortNo)
                End If
                '/* AsciiMode */
                If Not chkDefineItem(.AsciiMode, objDefObject.AsciiMode) Then setErrorItem(Constant.Fixed.TCP_SOCKET.AsciiMode)
                '/* AsciiModePortNo */
                If .IsAsciiMode Then
                    If Not chkDefineItem(.AsciiModePortNo, objDefObject.AsciiModePortNo) Then setErrorItem(Constant.Fixed.TCP_SOCKET.AsciiModePortNo)
                End If
            End If

        End With

        '/* 戻り値 */
        If Validater.ErrorLists.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
End Namespace
