' Describes list view columns as plain objects and applies them to a WinForms ListView. A
' CListColumn holds one column's ID, caption, width, alignment and fixed-width flag, and AddColumn
' turns them into a real ColumnHeader. CListColumnCollection keeps these definitions in insertion
' order, so a whole layout can be built first and then added header by header.
Imports System.Windows.Forms

Namespace MainControl

    Public Class CListView

        Public Class CListColumn

            Private _intColumnID As Integer

            Public Property ColumnID() As Integer
                Get
                    Return _intColumnID
                End Get
                Set(ByVal value As Integer)
                    _intColumnID = value
                End Set
            End Property

            Private _strColumnCaption As String

            Public Property ColumnCaption() As String
                Get
                    Return _strColumnCaption
                End Get
                Set(ByVal value As String)
                    _strColumnCaption = value
                End Set
            End Property

            ''' <summary>
            ''' Width in pixels, passed straight to ColumnHeader.Width; the WinForms value -2 sizes
            ''' the column to its header text, and a last column given -2 stretches to fill the
            ''' remaining width.
            ''' </summary>
            Private _intColumnWidth As Integer

            Public Property ColumnWidth() As Integer
                Get
                    Return _intColumnWidth
                End Get
                Set(ByVal value As Integer)
                    _intColumnWidth = value
                End Set
            End Property

            Private _objColumnAlignment As HorizontalAlignment

            Public Property ColumnAlignment() As HorizontalAlignment
                Get
                    Return _objColumnAlignment
                End Get
                Set(ByVal value As HorizontalAlignment)
                    _objColumnAlignment = value
                End Set
            End Property

            Private _blnColumnWidthFixed As Boolean

            Public Property ColumnWidthFixed() As Boolean
                Get
                    Return _blnColumnWidthFixed
                End Get
                Set(ByVal value As Boolean)
                    _blnColumnWidthFixed = value
                End Set
            End Property

            Public Sub New(ByVal argColumnID As Integer, ByVal argColumnCaption As String, _
                    ByVal argColumnWidth As Integer, ByVal argColumnAlignment As HorizontalAlignment, ByVal argColumnWidthFixed As Boolean)
                MyBase.New()
                Me.ColumnID = argColumnID
                Me.ColumnCaption = argColumnCaption
                Me.ColumnWidth = argColumnWidth
                Me.ColumnAlignment = argColumnAlignment
                Me.ColumnWidthFixed = argColumnWidthFixed
            End Sub

            ''' <summary>
            ''' Appends a header to the end of the given collection, so column order follows call
            ''' order. The collection is passed ByRef but is only added to, never replaced.
            ''' </summary>
            Public Sub AddColumn(ByRef objListViewColumnCollection As ListView.ColumnHeaderCollection)
                Dim objColumnHeader As System.Windows.Forms.ColumnHeader
                objColumnHeader = objListViewColumnCollection.Add(Me.ColumnCaption)
                With objColumnHeader
                    ' The integer ID becomes the header's string key, e.g. ID 2 gives Name "2", so
                    ' the header can be looked up by key in the Columns collection.
                    .Name = Me.ColumnID
                    .Text = Me.ColumnCaption
                    .Width = Me.ColumnWidth
                    .TextAlign = Me.ColumnAlignment
                    ' Fixed width is stored only as Tag 1 and free width as Tag 0; the header's
                    ' width itself is not locked here.
                    If Me.ColumnWidthFixed Then
                        .Tag = 1
                    Else
                        .Tag = 0
                    End If
                End With
            End Sub

        End Class

        Public Class CListColumnCollection

            Inherits System.Collections.ObjectModel.Collection(Of CListColumn)

            ''' <summary>
            ''' Forwards to the base Collection.Add, so Nothing entries are accepted and duplicate
            ''' IDs are not filtered.
            ''' </summary>
            Public Overloads Sub Add(ByVal argListColumn As CListColumn)
                MyBase.Add(argListColumn)
            End Sub

            Default Public Overloads Property Item(ByVal argIntIndex As Integer) As CListColumn
                Get
                    Return MyBase.Item(argIntIndex)
                End Get
                Set(ByVal value As CListColumn)
                    MyBase.Item(argIntIndex) = value
                End Set
            End Property

        End Class

    End Class

End Namespace
