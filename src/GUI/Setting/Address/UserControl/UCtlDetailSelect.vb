Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of a number chosen from the device's registered mail subjects or mail texts.
''' The select button takes the row picked in the list, the release button takes none ("").
''' </summary>
Public Class UCtlDetailSelect

    ''' <summary>Raised when another number is taken or released.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Const"
    ''' <summary>
    ''' Column positions in each row: the mark, the number, then the subject or text. AddRow fills
    ''' the cells in this order, and each SetData overload retitles the last column.
    ''' </summary>
    Private Const SUBITEM_SELECT As Integer = 0
    Private Const SUBITEM_NO As Integer = 1
    Private Const SUBITEM_TEXT As Integer = 2
#End Region

#Region "Variable"
    ''' <summary>The number taken ("" for none).</summary>
    Private myValue As String = ""
#End Region

#Region "Property"
    Public Property TitleText() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    Public Property HelpText() As String
        Get
            Return lblHelp.Text
        End Get
        Set(ByVal value As String)
            lblHelp.Text = value
        End Set
    End Property

    ''' <summary>
    ''' InitControl copies the button texts into the tooltips, so set this and UnSelectButtonText
    ''' before InitControl; a later change leaves the tooltip showing the old text.
    ''' </summary>
    Public Property SelectButtonText() As String
        Get
            Return btnSelect_AcsD.Text
        End Get
        Set(ByVal value As String)
            btnSelect_AcsD.Text = value
        End Set
    End Property

    Public Property UnSelectButtonText() As String
        Get
            Return btnUnSelect_AcsD.Text
        End Get
        Set(ByVal value As String)
            btnUnSelect_AcsD.Text = value
        End Set
    End Property
#End Region

#Region "Method"
    Public Sub InitControl(ByVal objToolTip As ToolTip)
        With lstView
            ' Full-row single selection means SelectedItems holds at most one row, which the
            ' select button reads as item 0. HideSelection False keeps the picked row visible
            ' while the focus is on a button.
            .View = View.Details
            .FullRowSelect = True
            .HideSelection = False
            .MultiSelect = False
            .Columns.Add(CResource.GetResource("ListColumn_Select"), 60, HorizontalAlignment.Left)
            .Columns.Add(CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Left)
            ' The third header is left blank here because each SetData overload names it for its
            ' kind of list.
            .Columns.Add("", 280, HorizontalAlignment.Left)
        End With
        If objToolTip IsNot Nothing Then
            objToolTip.SetToolTip(btnSelect_AcsD, btnSelect_AcsD.Text)
            objToolTip.SetToolTip(btnUnSelect_AcsD, btnUnSelect_AcsD.Text)
        End If
    End Sub

    ''' <summary>Lists the registered mail subjects and marks the one numbered strNo.</summary>
    Public Sub SetData(ByVal strNo As String, ByVal objSubjectSettingList As CSubjectSettingCollection)
        ' Clearing first lets SetData be called again without rows piling up.
        lstView.Items.Clear()
        lstView.Columns(SUBITEM_TEXT).Text = CResource.GetResource("ListColumn_MailTitle")
        For Each objSubject As CSubjectSetting In objSubjectSettingList
            ' Only registered entries become rows. A number that is not registered is still kept
            ' by SelectNo but gets no mark, and GetText then returns just the number.
            If objSubject.IsEntry Then
                AddRow(objSubject.SubjectNo, objSubject.SubjectTitle)
            End If
        Next
        ' SelectNo stores strNo in myValue even when no row matches it.
        SelectNo(strNo)
    End Sub

    ''' <summary>Lists the registered mail texts and marks the one numbered strNo.</summary>
    Public Sub SetData(ByVal strNo As String, ByVal objContentSettingList As CContentSettingCollection)
        lstView.Items.Clear()
        lstView.Columns(SUBITEM_TEXT).Text = CResource.GetResource("ListColumn_MailText")
        For Each objContent As CContentSetting In objContentSettingList
            If objContent.IsEntry Then
                AddRow(objContent.ContentNo, objContent.Content)
            End If
        Next
        SelectNo(strNo)
    End Sub

    Public Sub GetData(ByRef strNo As String)
        strNo = myValue
    End Sub

    Public Function GetValue() As String
        Return myValue
    End Function

    ''' <summary>The number taken and its text ("" for none).</summary>
    Public Function GetText() As String
        For Each objItem As ListViewItem In lstView.Items
            ' The numbers are compared as text, so "1" does not match "01". For example, myValue
            ' "3" with row text "Hello" gives "3: Hello".
            If objItem.SubItems(SUBITEM_NO).Text = myValue Then
                Return myValue & ": " & objItem.SubItems(SUBITEM_TEXT).Text
            End If
        Next
        ' No matching row is found, for example when the number is not registered, so only the
        ' number is returned; with nothing taken this is "".
        Return myValue
    End Function

    Private Sub AddRow(ByVal strNo As String, ByVal strText As String)
        ' Items.Add("") makes the row with an empty first cell, which is the mark column (subitem
        ' 0). The number and the text then become subitems 1 and 2, matching the constants.
        With lstView.Items.Add("")
            .SubItems.Add(strNo)
            .SubItems.Add(strText)
        End With
    End Sub

    ''' <summary>Takes strNo and marks its row; every other row loses its mark.</summary>
    Private Sub SelectNo(ByVal strNo As String)
        myValue = strNo
        For Each objItem As ListViewItem In lstView.Items
            ' The "" test stops a release from marking a row whose number cell is empty.
            If strNo <> "" AndAlso objItem.SubItems(SUBITEM_NO).Text = strNo Then
                objItem.SubItems(SUBITEM_SELECT).Text = CResource.GetResource("EditMode_Select")
            Else
                objItem.SubItems(SUBITEM_SELECT).Text = ""
            End If
        Next
    End Sub
#End Region

#Region "Event"
    Private Sub btnSelect_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_AcsD.Click
        ' With no row picked, the click does nothing and DataChanged is not raised.
        If lstView.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' DataChanged is raised even when the same number is taken again.
        SelectNo(lstView.SelectedItems(0).SubItems(SUBITEM_NO).Text)
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub btnUnSelect_AcsD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelect_AcsD.Click
        ' A release always raises DataChanged, even when nothing was taken.
        SelectNo("")
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub lstView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstView.DoubleClick
        ' A double-click is sent through the select button, so it takes the row and raises
        ' DataChanged the same way.
        btnSelect_AcsD.PerformClick()
    End Sub
#End Region

End Class
End Namespace
