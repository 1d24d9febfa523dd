' Merges one text field across several selected rows and writes it back afterwards. Compare runs
' once per row against the value being edited, and blanks the edit text at the first row that
' differs. Move copies the edited text into a row only when CheckState is Checked. This is
' stricter than CLimitBox.Move, which copies in every state except Indeterminate.
Namespace GUI.Setting.Authentication.Parameter
Public Class CComboBox

    Private myCheckState As CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True

    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal Value As CheckState)
            myCheckState = Value
        End Set
    End Property

    Public Property Equals() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal value As Boolean)
            myEquals = value
        End Set
    End Property

    '５行を選択し、それぞれのユーザーのパラメータをcomparison objectでCompare()する
    '初期値は、最初の行
    '異なっている行をみつけたら、以下繰り返され、最後の状態が残る
    'Equals(等しい)であり、(編集中 オブジェクト≠ 比較対象オブジェクト) であれば、
    'Edit：""、とする
    'Not Equals(等しくない)（すでに異なっている行をみつけている）、であれば、変更なし
    Public Sub Compare(ByRef strEdit As String, ByRef strList As String)
        ' Example: the edit text starts as "A" and the rows are "A", "B", "C". The "B" row sets
        ' the edit text to "" and Equals to False, and the "C" row then changes nothing.
        If myEquals Then
            If strList <> strEdit Then
                strEdit = ""
                myEquals = False
            End If
        End If
    End Sub

    '登録処理を行う時に使用する
    Public Sub Move(ByRef strEdit As String, ByRef strList As String)
        ' Any state other than Checked, including the default Unchecked, leaves the row's value as
        ' it was.
        If myCheckState = CheckState.Checked Then
            strList = strEdit
        End If
    End Sub

End Class
End Namespace
