' Holds the edit state for one track: two text-box states, three check-box states and one limit
' setting, each created with the instance. The class adds no logic and only groups these members.
' Callers reach them through the properties and run each member's own Compare and Move.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' トラックの編集状態クラス
    ''' </summary>
    Public Class CTrackEditState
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
        ''' Created eagerly, so the property never returns Nothing unless the setter is given
        ''' Nothing; replacing the instance discards the old one's Equals and CheckState.
        ''' </summary>
        Private myPasswordText As New CTextBox()

        ''' <summary>
        ''' トラック情報イベント呼び出しテキスト
        ''' </summary>
        Public Property TrackInfoText() As CTextBox
            Get
                Return myTrackInfoText
            End Get
            Set(ByVal value As CTextBox)
                myTrackInfoText = value
            End Set
        End Property
        ''' <summary>
        ''' Starts with Equals True and CheckState Unchecked, so it reports agreement until Compare
        ''' finds a difference, and Move copies nothing until CheckState becomes Checked.
        ''' </summary>
        Private myTrackInfoText As New CTextBox()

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
        Private myBwEnabledCheck As New CCheckBox()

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
        ''' Its Execute flags start False, so LimitSetting.Move changes nothing until a caller sets
        ''' them; Compare runs regardless of the flags.
        ''' </summary>
        Private myLimitSetting As New CLimitSetting()

#End Region
    End Class
End Namespace
