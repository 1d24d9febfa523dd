Imports System.Reflection
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin

''' <summary>
''' Drives the windows as a user does: finds controls and menu items by name, clicks them, and
''' answers the modal dialogs and message boxes the code opens, in the order they come.
''' </summary>
Public Module CUi

    Private ReadOnly myAnswers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly myMessages As New List(Of String)
    Private ReadOnly myUnexpected As New List(Of String)
    ''' <summary>The timers that answer dialogs (one more than the answers running, for the dialogs an answer opens).</summary>
    Private ReadOnly myTimers As New List(Of Timer)
    Private myTimerThread As Threading.Thread
    ''' <summary>The dialogs whose answer is running.</summary>
    Private ReadOnly myAnswering As New List(Of Form)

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

    ''' <summary>A main-menu item of the form by its property name (e.g. "mnuFileImportFromFile").</summary>
    Public Function MenuItem(ByVal objForm As Form, ByVal strName As String) As MenuItem
        Dim objProperty As PropertyInfo = objForm.GetType().GetProperty(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Assert.IsNotNull(objProperty, "menu item " & strName)
        Return DirectCast(objProperty.GetValue(objForm, Nothing), MenuItem)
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

    ''' <summary>Clicks the menu item, which must be enabled as the user sees it.</summary>
    Public Sub Click(ByVal objItem As MenuItem)
        Assert.IsTrue(objItem.Enabled, objItem.Text & " enabled")
        objItem.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the action once the answer's action has returned, in the dialog's own message loop,
    ''' where the dialogs it opens are answered; the dialog itself is left alone till it is done.
    ''' </summary>
    Public Sub Later(ByVal objForm As Form, ByVal objAction As MethodInvoker)
        objForm.BeginInvoke(New MethodInvoker(Sub()
                                                  myAnswering.Add(objForm)
                                                  Try
                                                      objAction()
                                                  Finally
                                                      myAnswering.Remove(objForm)
                                                  End Try
                                              End Sub))
    End Sub

    ''' <summary>
    ''' Clicks the dialog's button after the answer's action has returned, so the message boxes
    ''' it opens are answered too; then runs objAfter (e.g. to queue the next answer).
    ''' </summary>
    Public Sub ClickLater(ByVal objForm As Form, ByVal strButton As String, Optional ByVal objAfter As Action = Nothing)
        Later(objForm, Sub()
                           Click(objForm, strButton)
                           If objAfter IsNot Nothing Then objAfter()
                       End Sub)
    End Sub

#Region "Device window"
    ''' <summary>The window's function tree.</summary>
    Public Function Tree(ByVal objWindow As Form) As TreeView
        Return Find(Of TreeView)(objWindow, "tvwFunction")
    End Function

    ''' <summary>The tree node of the function (Nothing when the tree has none).</summary>
    Public Function Node(ByVal objWindow As Form, ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType) As TreeNode
        Return FindNode(Tree(objWindow).Nodes, enmType)
    End Function

    Private Function FindNode(ByVal objNodes As TreeNodeCollection, ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType) As TreeNode
        For Each objNode As TreeNode In objNodes
            If enmType.Equals(objNode.Tag) Then Return objNode
            Dim objFound As TreeNode = FindNode(objNode.Nodes, enmType)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

    ''' <summary>Selects the tree node of the function, as a click on it does; the node.</summary>
    Public Function SelectNode(ByVal objWindow As Form, ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType) As TreeNode
        Dim objNode As TreeNode = Node(objWindow, enmType)
        Assert.IsNotNull(objNode, enmType.ToString())
        Tree(objWindow).SelectedNode = objNode
        Application.DoEvents()
        Return objNode
    End Function

    ''' <summary>Selects the tree node of the function; the screen of the type it shows.</summary>
    Public Function ShowNode(Of T As Control)(ByVal objWindow As Form, ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType) As T
        SelectNode(objWindow, enmType)
        Return AllControls(objWindow).OfType(Of T)().Single(Function(objView) objView.Visible)
    End Function

    ''' <summary>Selects the tree node of the function; the screen shown for it (Nothing for none).</summary>
    Public Function ShowView(ByVal objWindow As Form, ByVal enmType As CR1Ph30PluginTypes.FunctionTreeNodeType) As Control
        SelectNode(objWindow, enmType)
        Return View(objWindow)
    End Function

    ''' <summary>The screen the window's right panel shows (Nothing for none).</summary>
    Public Function View(ByVal objWindow As Form) As Control
        Return Find(Of Panel)(objWindow, "pnlView").Controls.Cast(Of Control)().SingleOrDefault(Function(objView) objView.Visible)
    End Function

    ''' <summary>The string table's text of a key.</summary>
    Public Function Text(ByVal strKey As String) As String
        Return Library.CResource.GetResource(strKey)
    End Function
#End Region

#Region "Lists"
    ''' <summary>The texts of one column of a list.</summary>
    Public Function Column(ByVal objList As ListView, ByVal intColumn As Integer) As String()
        Return objList.Items.Cast(Of ListViewItem)().Select(Function(objItem) objItem.SubItems(intColumn).Text).ToArray()
    End Function

    ''' <summary>Selects the rows of the list as the user's click does (the mouse-up sets the buttons).</summary>
    Public Sub SelectRows(ByVal objList As ListView, ByVal ParamArray intRows() As Integer)
        objList.SelectedItems.Clear()
        For Each intRow As Integer In intRows
            objList.Items(intRow).Selected = True
        Next
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(objList, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the rows of a screen's list, then has the screen set its buttons and menus.</summary>
    Public Sub SelectRows(ByVal objView As Control, ByVal strList As String, ByVal ParamArray intRows() As Integer)
        Dim objList As ListView = Find(Of ListView)(objView, strList)
        objList.SelectedItems.Clear()
        For Each intRow As Integer In intRows
            objList.Items(intRow).Selected = True
        Next
        CallByName(objView, "SetButtonsEnabled", CallType.Method)
    End Sub
#End Region

#Region "Dialogs"
    ''' <summary>Answers the next modal dialog of the type with the action (it clicks OK, Cancel...).</summary>
    Public Sub OnDialog(Of TForm As Form)(ByVal objAction As Action(Of TForm))
        Answer(Function(objForm) TypeOf objForm Is TForm, Sub(objForm) objAction(DirectCast(objForm, TForm)))
    End Sub

    ''' <summary>Answers the next message box with the button given; its text goes to Messages.</summary>
    Public Sub OnMessage(Optional ByVal enmAnswer As DialogResult = DialogResult.OK)
        Answer(Function(objForm) IsMessageBox(objForm), Sub(objForm) PressMessageButton(objForm, enmAnswer))
    End Sub

    ''' <summary>Forgets the answers and texts so far; from now on every modal dialog is answered or cancelled.</summary>
    Public Sub ClearAnswers()
        myAnswers.Clear()
        myMessages.Clear()
        myUnexpected.Clear()
        StartTimers()
    End Sub

    ''' <summary>Answers still waiting (a dialog the test expected did not come).</summary>
    Public ReadOnly Property Waiting() As Integer
        Get
            Return myAnswers.Count
        End Get
    End Property

    Private Sub Answer(ByVal objMatch As Func(Of Form, Boolean), ByVal objAction As Action(Of Form))
        myAnswers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(objMatch, objAction))
        StartTimers()
    End Sub

    ''' <summary>Starts the answering timer on this thread (a timer ticks on the thread that started it).</summary>
    Private Sub StartTimers()
        If myTimerThread Is Threading.Thread.CurrentThread Then Exit Sub
        myTimerThread = Threading.Thread.CurrentThread
        For Each objTimer As Timer In myTimers
            objTimer.Stop()
        Next
        myTimers.Clear()
        AddTimer()
    End Sub

    Private Sub AddTimer()
        Dim objTimer As New Timer()
        objTimer.Interval = 30
        AddHandler objTimer.Tick, AddressOf Tick
        myTimers.Add(objTimer)
        objTimer.Start()
    End Sub

    Private Function IsMessageBox(ByVal objForm As Form) As Boolean
        Return objForm.GetType().FullName.Contains("MessageBox")
    End Function

    ''' <summary>
    ''' Each tick answers the newest modal dialog shown: with the first matching answer, or by
    ''' cancelling it. A dialog opened while an answer runs is answered by another timer (a timer
    ''' does not tick again while its own tick runs); once it has run, the timers start again, so a
    ''' step the answer left for later (Later) runs before the next tick.
    ''' </summary>
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim objForms As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        Dim intDialog As Integer = objForms.FindLastIndex(Function(objForm) objForm.Modal AndAlso objForm.Visible)
        If intDialog < 0 OrElse intDialog <= objForms.FindLastIndex(AddressOf myAnswering.Contains) Then Exit Sub
        Dim objDialog As Form = objForms(intDialog)
        myAnswering.Add(objDialog)
        If myAnswering.Count >= myTimers.Count Then AddTimer()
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
            myAnswering.Remove(objDialog)
            For Each objTimer As Timer In myTimers
                objTimer.Stop()
                objTimer.Start()
            Next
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
#End Region

End Module
