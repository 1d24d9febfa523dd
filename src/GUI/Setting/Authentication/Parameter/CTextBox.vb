' Tracks one text field across several compared items. Compare keeps the edit string only while
' every list string seen so far matches it, and Move copies the edit string to the list side when
' CheckState is Checked.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter
    ''' <summary>
    ''' アプリケーション情報A設定テキストボックスクラス
    ''' </summary>
    Public Class CTextBox
#Region "プロパティ"
        ''' <summary>
        ''' チェック状態（テキストボックスのチェックとかではない）
        ''' </summary>
        Public Property CheckState() As CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal value As CheckState)
                myCheckState = value
            End Set
        End Property
        Private myCheckState As CheckState = System.Windows.Forms.CheckState.Unchecked

        ''' <summary>
        ''' 一致しているか否か
        ''' </summary>
        Public Property Equals() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal value As Boolean)
                myEquals = value
            End Set
        End Property
        ''' <summary>
        ''' Starts True and only Compare clears it; nothing in this class sets it back, so a
        ''' mismatch latches until a caller assigns True.
        ''' </summary>
        Private myEquals As Boolean = True

        ''' <summary>
        ''' 使用可能か否か
        ''' </summary>
        Public ReadOnly Property Enabled() As Boolean
            Get
                ' Reads the same field as Equals, so the two always agree.
                Return myEquals
            End Get
        End Property
#End Region

#Region "関数"
        ''' <summary>
        ''' 比較する
        ''' </summary>
        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            If (myEquals) Then
                ' VB's = treats Nothing and "" as equal. For example, edit "a" against list "a"
                ' keeps "a"; a later list "b" blanks the edit string and sets Equals False; after
                ' that, further calls are skipped.
                If (strList = strEdit) Then
                Else
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' リストへ
        ''' </summary>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' Unchecked and Indeterminate both leave strList untouched.
            If (myCheckState = CheckState.Checked) Then
                strList = strEdit
            End If
        End Sub
#End Region
    End Class
End Namespace
