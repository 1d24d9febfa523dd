' Shows a copy of another list view's rows and lets the user pick one of them. The constructor
' copies the source's columns and rows into lstSelect, along with each row's Tag. The caller then
' sets SelectedID before showing the form, so that Load can mark and select the matching row. OK,
' or a double click on a row, takes the column-1 text of the first selected row into SelectedID
' and closes with OK. Without a selection an error is shown and the form stays open. Cancel and
' Alt+F4 close with Cancel and leave SelectedID as it was.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Picks one row of a list a panel hands over (speed dials, groups or boxes). Column 1 of each row
''' holds the number that SelectedID takes and gives; column 0 marks the row chosen before.
''' </summary>
Public Class FSelectList

#Region "Enum"
    ''' <summary>What the list holds.</summary>
    Public Enum DataType
        SelectDial
        SelectGroup
        SelectBox
        SelectBoxFromProgram
    End Enum
#End Region

#Region "Declare"
    ''' <summary>
    ''' These are the sub-item indexes used by DispSelectedRow and OK. Each row must have at least
    ''' two columns, and on Load the text in column 0 is replaced by the mark or a blank.
    ''' </summary>
    Private Const SUBITEM_SELECT As Integer = 0
    Private Const SUBITEM_ID As Integer = 1

    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV23.CDevice
    Private myMessageBox As CMessageBox
    Private mySelectedID As String = ""
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The rows of lstSource are copied, so the caller's list is left as it is. The title is the
    ''' string-table text of strTitleResource.
    ''' </summary>
    Public Sub New(ByVal _Parent As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                   ByVal lstSource As ListView, ByVal strTitleResource As String, ByVal enmDataType As DataType)
        InitializeComponent()
        myInit(_Parent, _ParameterInfo, _DeviceInfo, lstSource, strTitleResource)
    End Sub
#End Region

#Region "Property"
    ''' <summary>The number in column 1 of the chosen row.</summary>
    Public Property SelectedID() As String
        Get
            Return mySelectedID
        End Get
        Set(ByVal value As String)
            mySelectedID = value
        End Set
    End Property
#End Region

#Region "Method"
    Private Sub myInit(ByVal _Parent As System.Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV23.CDevice, _
                       ByVal lstSource As ListView, ByVal strTitleResource As String)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ToolTip1, HelpProvider1, _
                                  myParameterInfo.HelpFolderPath, True, False, True)
        CFormUtility.SetFormPosition(_Parent, Me)
        Me.Text = CResource.GetResource(strTitleResource, "", "")

        CFormUtility.SetListViewStyle(lstSelect, Nothing, Nothing, False)
        With lstSelect
            ' Drawing is held while every column and row is added, so the list is redrawn once at
            ' EndUpdate.
            .BeginUpdate()
            For Each objColumn As ColumnHeader In lstSource.Columns
                .Columns.Add(objColumn.Text, objColumn.Width, objColumn.TextAlign)
            Next
            For Each objItem As ListViewItem In lstSource.Items
                ' An upper bound of Count - 1 gives one slot per sub-item: a row of three columns
                ' fills strTexts(0) to strTexts(2).
                Dim strTexts(objItem.SubItems.Count - 1) As String
                For intSub As Integer = 0 To objItem.SubItems.Count - 1
                    strTexts(intSub) = objItem.SubItems(intSub).Text
                Next
                ' The new item takes the first text as its own and the rest as sub-items. The Tag
                ' is assigned over as it is.
                .Items.Add(New ListViewItem(strTexts)).Tag = objItem.Tag
            Next
            .EndUpdate()
        End With
    End Sub

    ''' <summary>Marks and selects the row of SelectedID, if the list holds it.</summary>
    Private Sub DispSelectedRow()
        For Each objItem As ListViewItem In lstSelect.Items
            ' This is an exact text comparison: a SelectedID of "5" does not match a row showing
            ' "05", and then no row is marked or selected.
            If objItem.SubItems(SUBITEM_ID).Text = mySelectedID Then
                objItem.SubItems(SUBITEM_SELECT).Text = CResource.GetResource("EditMode_Select")
                objItem.Selected = True
                objItem.EnsureVisible()
            Else
                objItem.SubItems(SUBITEM_SELECT).Text = ""
            End If
        Next
    End Sub
#End Region

#Region "Event"
    Private Sub FSelectList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispSelectedRow()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lstSelect.SelectedItems.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
            lstSelect.Focus()
            Exit Sub
        End If
        ' Only the first selected row counts if several are selected.
        mySelectedID = lstSelect.SelectedItems(0).SubItems(SUBITEM_ID).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub lstSelect_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelect.DoubleClick
        ' Going through OK applies the no-selection check to double clicks as well.
        btnOK.PerformClick()
    End Sub

    Private Sub FSelectList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            btnCancel.PerformClick()
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        CFormUtility.DoShowHelp(Me, HelpProvider1)
    End Sub
#End Region

End Class
End Namespace
