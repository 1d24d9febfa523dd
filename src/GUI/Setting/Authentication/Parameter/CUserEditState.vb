' Holds the edit state for one user: text-box states for the password and mail address, a
' combo-box state for the track, nine check-box states and one limit setting, all created with the
' instance. The class has no logic of its own; callers drive each member's Compare and Move. The
' CLimitSetting member handles the three print limits and the counter clear through its
' CAuthUserSetting overloads. The password, color, monochrome, color-send and limit members have
' the same names and types as in CTrackEditState, so code that uses those members applies to
' either class.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' ユーザーの編集状態クラス
    ''' </summary>
    Public Class CUserEditState
#Region "プロパティー"
        ''' <summary>
        ''' [PDL]パスワードテキスト
        ''' </summary>
        Public Property PasswordText() As CTextBox
            Get
                Return myPasswordText
            End Get
            Set(ByVal value As CTextBox)
                myPasswordText = value
            End Set
        End Property
        ''' <summary>
        ''' Starts with Equals True, so it reports agreement until a Compare finds a differing list
        ''' value; after that the edit string is blank and the mismatch stays latched.
        ''' </summary>
        Private myPasswordText As New CTextBox()

        ''' <summary>
        ''' [PDL]メールアドレステキスト
        ''' </summary>
        Public Property MailAddressText() As CTextBox
            Get
                Return myMailAddressText
            End Get
            Set(ByVal value As CTextBox)
                myMailAddressText = value
            End Set
        End Property
        ''' <summary>
        ''' Follows the same CTextBox rules as the password: Move copies the mail address to the
        ''' list only when CheckState is Checked.
        ''' </summary>
        Private myMailAddressText As New CTextBox()

        ''' <summary>
        ''' トラックコンボ
        ''' </summary>
        Public Property TrackCombo() As CComboBox
            Get
                Return myTrackCombo
            End Get
            Set(ByVal value As CComboBox)
                myTrackCombo = value
            End Set
        End Property
        ''' <summary>
        ''' The only combo-box member in either edit-state class; the track selection is held here
        ''' rather than in a text or check member.
        ''' </summary>
        Private myTrackCombo As New CComboBox()

        ''' <summary>
        ''' [PDL:PCL]カラーコピー/スキャンチェック
        ''' </summary>
        Public Property ColorEnabledCheck() As CCheckBox
            Get
                Return myColorEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myColorEnabledCheck = value
            End Set
        End Property
        Private myColorEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL:PCL]モノクロコピー/スキャンチェック
        ''' </summary>
        Public Property BwEnabledCheck() As CCheckBox
            Get
                Return myBwEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myBwEnabledCheck = value
            End Set
        End Property
        ''' <summary>
        ''' Starts in the CCheckBox default state; replacing it through the setter discards whatever
        ''' the old instance recorded.
        ''' </summary>
        Private myBwEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL:PCL]コピーチェック
        ''' </summary>
        Public Property CopyEnabledCheck() As CCheckBox
            Get
                Return myCopyEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myCopyEnabledCheck = value
            End Set
        End Property
        ''' <summary>
        ''' The copy, scan, fax, box, print and print-send checks appear only in this class, not in
        ''' CTrackEditState.
        ''' </summary>
        Private myCopyEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL]スキャンチェック
        ''' </summary>
        Public Property ScanEnabledCheck() As CCheckBox
            Get
                Return myScanEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myScanEnabledCheck = value
            End Set
        End Property
        Private myScanEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL]FAXチェック
        ''' </summary>
        Public Property FaxEnabledCheck() As CCheckBox
            Get
                Return myFaxEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myFaxEnabledCheck = value
            End Set
        End Property
        Private myFaxEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL]ボックスチェック
        ''' </summary>
        Public Property BoxEnabledCheck() As CCheckBox
            Get
                Return myBoxEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myBoxEnabledCheck = value
            End Set
        End Property
        Private myBoxEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL]プリントチェック
        ''' </summary>
        Public Property PrintEnabledCheck() As CCheckBox
            Get
                Return myPrintEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myPrintEnabledCheck = value
            End Set
        End Property
        Private myPrintEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL]プリント（送信フォルダー）チェック
        ''' </summary>
        Public Property PrintSendEnabledCheck() As CCheckBox
            Get
                Return myPrintSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myPrintSendEnabledCheck = value
            End Set
        End Property
        Private myPrintSendEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' [PDL]カラーPC送信チェック
        ''' </summary>
        Public Property ColorSendEnabledCheck() As CCheckBox
            Get
                Return myColorSendEnabledCheck
            End Get
            Set(ByVal value As CCheckBox)
                myColorSendEnabledCheck = value
            End Set
        End Property
        ''' <summary>
        ''' Same name and type as the color-send member of CTrackEditState.
        ''' </summary>
        Private myColorSendEnabledCheck As New CCheckBox()

        ''' <summary>
        ''' 制限設定
        ''' </summary>
        Public Property LimitSetting() As CLimitSetting
            Get
                Return myLimitSetting
            End Get
            Set(ByVal value As CLimitSetting)
                myLimitSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Used with the CAuthUserSetting overloads of Compare and Move; its Execute flags start
        ''' False, so Move moves nothing until a caller sets them.
        ''' </summary>
        Private myLimitSetting As New CLimitSetting()

#End Region
    End Class
End Namespace
