' Stand-in for the host SDK's Library.Combo.CComboBoxListItem: one entry of a bound combo box list.

Namespace DRADEVIO.bt.psa.v2.Library.Combo

    ''' <summary>
    ''' A combo box entry: the value kept behind it and the text shown. Bound lists name the two
    ''' properties "ValueMember" and "DisplayMember".
    ''' </summary>
    Public Class CComboBoxListItem

        Private m_ValueMember As String
        Private m_DisplayMember As String

        Public Sub New(ByVal _Value As String, ByVal _Display As String)
            m_ValueMember = _Value
            m_DisplayMember = _Display
        End Sub

        ''' <summary>The value behind the entry.</summary>
        Public ReadOnly Property ValueMember() As String
            Get
                Return m_ValueMember
            End Get
        End Property

        ''' <summary>The text shown for the entry.</summary>
        Public ReadOnly Property DisplayMember() As String
            Get
                Return m_DisplayMember
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return m_DisplayMember
        End Function

    End Class

End Namespace
