' Stand-in for the host SDK's DataObjectV23 (Device.AdminSetting.Permanent.CSecurity): the
' device's security level and password rule.
Imports DRADEVIO.bt.psa.v2.Standin

Namespace DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

    ''' <summary>
    ''' The security settings. A high security level, or the password rule switched on, makes
    ''' account and user passwords follow the password rule.
    ''' </summary>
    Public Class CSecurity
        Inherits CDataObject(Of CSecurity)

        ''' <summary>"Low" or "High".</summary>
        Public SecurityLevel As String = "Low"
        ''' <summary>"True" when passwords must follow the password rule.</summary>
        Public PasswordAgreement As String = Boolean.FalseString

        ''' <summary>True when the security level is "High" (the SDK spells the name so).</summary>
        Public ReadOnly Property IsSerurityLevelHigh() As Boolean
            Get
                Return String.Equals(SecurityLevel, "High", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>True when the password rule is switched on.</summary>
        Public ReadOnly Property IsPasswordAgreement() As Boolean
            Get
                Return CFlag.IsTrue(PasswordAgreement)
            End Get
        End Property

    End Class

End Namespace
