Imports System.Reflection

''' <summary>
''' Drives the windows as a user does: finds controls and menu items by name, clicks them, and
''' answers the modal dialogs and message boxes the code opens, in the order they come.
''' </summary>
Public Module CUi

    Private ReadOnly myAnswers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly myMessages As New List(Of String)
    Private ReadOnly myUnexpected As New List(Of String)
    Private myTimer As Timer

    ''' <summary>The texts of the message boxes shown since the last ClearAnswers.</summary>
    Public ReadOnly Property Messages() As List(Of String)
        Get
            Return myMessages
        End Get
    End Property

    ''' <summary>Dialogs that came with no answer waiting (each was cancelled).</summary>
    Public ReadOnly Property Unexpected() As List(Of String)
        Get
            Return myUnexpected
        End Get
    End Property

    Public Function Find(Of T As Control)(ByVal objRoot As Control, ByVal strName As String) As T
        Dim objFound() As Control = objRoot.Controls.Find(strName, True)
        Assert.IsTrue(objFound.Length > 0, strName & " in " & objRoot.Name)
        Return DirectCast(objFound(0), T)
    End Function

    ''' <summary>A menu item of the form's menu strip (or a context menu of the form) by name.</summary>
    Public Function MenuItem(ByVal objForm As Form, ByVal strName As String) As ToolStripMenuItem
        For Each objStrip As MenuStrip In AllControls(objForm).OfType(Of MenuStrip)()
            Dim objFound() As ToolStripItem = objStrip.Items.Find(strName, True)
            If objFound.Length > 0 Then Return DirectCast(objFound(0), ToolStripMenuItem)
        Next
        Assert.Fail("menu item " & strName)
        Return Nothing
    End Function

    Public Function AllControls(ByVal objRoot As Control) As List(Of Control)
        Dim objAll As New List(Of Control)
        For Each objChild As Control In objRoot.Controls
            objAll.Add(objChild)
            objAll.AddRange(AllControls(objChild))
        Next
        Return objAll
    End Function

    ''' <summary>Clicks the named button (enabled or not, the test asserts that itself).</summary>
    Public Sub Click(ByVal objRoot As Control, ByVal strName As String)
        Find(Of Button)(objRoot, strName).PerformClick()
        Application.DoEvents()
    End Sub

    Public Sub Click(ByVal objItem As ToolStripMenuItem)
        objItem.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Answers the next modal dialog of the type with the action (it clicks OK, Cancel...).</summary>
    Public Sub OnDialog(Of TForm As Form)(ByVal objAction As Action(Of TForm))
        Answer(Function(objForm) TypeOf objForm Is TForm, Sub(objForm) objAction(DirectCast(objForm, TForm)))
    End Sub

    ''' <summary>Answers the next message box with the button given; its text goes to Messages.</summary>
    Public Sub OnMessage(Optional ByVal enmAnswer As DialogResult = DialogResult.OK)
        Answer(Function(objForm) IsMessageBox(objForm), Sub(objForm) PressMessageButton(objForm, enmAnswer))
    End Sub

    Public Sub ClearAnswers()
        myAnswers.Clear()
        myMessages.Clear()
        myUnexpected.Clear()
    End Sub

    ''' <summary>Answers still waiting (a dialog the test expected did not come).</summary>
    Public ReadOnly Property Waiting() As Integer
        Get
            Return myAnswers.Count
        End Get
    End Property

    Private Sub Answer(ByVal objMatch As Func(Of Form, Boolean), ByVal objAction As Action(Of Form))
        myAnswers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(objMatch, objAction))
        If myTimer Is Nothing Then
            myTimer = New Timer()
            myTimer.Interval = 30
            AddHandler myTimer.Tick, AddressOf Tick
        End If
        myTimer.Start()
    End Sub

    Private Function IsMessageBox(ByVal objForm As Form) As Boolean
        Return objForm.GetType().FullName.Contains("MessageBox")
    End Function

    ''' <summary>Each tick answers the newest modal dialog shown: with the first matching answer, or by cancelling it.</summary>
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim objDialog As Form = Nothing
        For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If objForm.Modal AndAlso objForm.Visible Then objDialog = objForm
        Next
        If objDialog Is Nothing Then
            If myAnswers.Count = 0 Then myTimer.Stop()
            Exit Sub
        End If
        myTimer.Stop()
        Try
            If IsMessageBox(objDialog) Then myMessages.Add(MessageText(objDialog))
            For i As Integer = 0 To myAnswers.Count - 1
                If myAnswers(i).Key(objDialog) Then
                    Dim objAction As Action(Of Form) = myAnswers(i).Value
                    myAnswers.RemoveAt(i)
                    objAction(objDialog)
                    Exit Sub
                End If
            Next
            myUnexpected.Add(objDialog.GetType().Name & ": " & If(IsMessageBox(objDialog), MessageText(objDialog), objDialog.Text))
            If IsMessageBox(objDialog) Then
                PressMessageButton(objDialog, DialogResult.Cancel)
            Else
                objDialog.DialogResult = DialogResult.Cancel
            End If
        Finally
            myTimer.Start()
        End Try
    End Sub

    ''' <summary>The message of a message box (held in a field of the framework's message form).</summary>
    Private Function MessageText(ByVal objForm As Form) As String
        For Each objField As FieldInfo In objForm.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            If objField.FieldType Is GetType(String) Then
                Dim strValue As String = CStr(objField.GetValue(objForm))
                If Not String.IsNullOrEmpty(strValue) AndAlso strValue <> objForm.Text Then Return strValue
            End If
        Next
        Return objForm.Text
    End Function

    ''' <summary>Presses the message box's button for the answer; without one, the first (or last, to cancel).</summary>
    Private Sub PressMessageButton(ByVal objForm As Form, ByVal enmAnswer As DialogResult)
        For Each objButton As Button In AllControls(objForm).OfType(Of Button)()
            If objButton.DialogResult = enmAnswer OrElse objButton.Text.Replace("&", "") = enmAnswer.ToString() Then
                objButton.PerformClick()
                Exit Sub
            End If
        Next
        objForm.DialogResult = enmAnswer
    End Sub

End Module
