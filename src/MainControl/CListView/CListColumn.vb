' Describes list view columns and holds them in a typed collection. A CListColumn keeps a title,
' width, alignment, position number and visibility flag. It builds a ColumnHeader from those
' values once, at construction. AddColumn adds the column to a ListView header collection only
' when it is visible. CListColumnCollection wraps the list of CollectionBase with access typed to
' CListColumn, and adds a shallow Copy and an Equals that compares element by element.
Imports System.Windows.Forms

Namespace MainControl.CListView

#Region "CListColumn"
    ''' <summary>
    ''' This class is used for get and set listcolumn
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CListColumn

#Region "Private Property "
        Private myHeaderTitle As String
        Private myColumnWidth As Integer
        Private myTitleAlignment As HorizontalAlignment
        Private myColumnHeader As ColumnHeader
        Private myItemNo As Integer
        Private myColumnVisible As Boolean

#End Region

#Region "Property"
        ''' <summary>
        ''' Set, Get header title of column
        ''' </summary>
        Public Property HeaderTitle() As String
            Get
                Return myHeaderTitle
            End Get
            Set(ByVal value As String)
                myHeaderTitle = value
            End Set
        End Property

        ''' <summary>
        ''' Set, Get width of column
        ''' </summary>
        Public Property ColumnWidth() As Integer
            Get
                Return myColumnWidth
            End Get
            Set(ByVal value As Integer)
                myColumnWidth = value
            End Set
        End Property

        ''' <summary>
        ''' Set, Get header align
        ''' </summary>
        Public Property TitleAlignment() As HorizontalAlignment
            Get
                Return myTitleAlignment
            End Get
            Set(ByVal value As HorizontalAlignment)
                myTitleAlignment = value
            End Set
        End Property

        Public Property ColumnHeader() As ColumnHeader
            Get
                Return myColumnHeader
            End Get
            Set(ByVal value As ColumnHeader)
                myColumnHeader = value
            End Set
        End Property

        Public Property ColumnVisible() As Boolean
            Get
                Return myColumnVisible
            End Get
            Set(ByVal value As Boolean)
                myColumnVisible = value
            End Set
        End Property

        Public Property ItemNo() As Integer
            Get
                Return myItemNo
            End Get
            Set(ByVal value As Integer)
                myItemNo = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New(ByVal intItemNo As Integer, ByVal strHeader As String, ByVal intWidth As Integer, _
                       ByVal objHorizontalAlignment As HorizontalAlignment, Optional ByVal blnColumnVisible As Boolean = True)
            myItemNo = intItemNo
            myHeaderTitle = strHeader
            myColumnWidth = intWidth
            myTitleAlignment = objHorizontalAlignment
            ' The header is built from the constructor values only. Later changes through
            ' HeaderTitle, ColumnWidth or TitleAlignment do not reach it.
            myColumnHeader = New ColumnHeader()

            With myColumnHeader
                .Text = myHeaderTitle
                .Width = myColumnWidth
                .TextAlign = myTitleAlignment
            End With

            myColumnVisible = blnColumnVisible

        End Sub

#End Region

#Region "Function"
        ''' <summary>
        ''' Copy ListColumn
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CListColumn
            ' The copy gets a new ColumnHeader of its own and is always created visible. Its
            ' ItemNo, title, width and alignment come from this column.
            Dim result As New CListColumn(ItemNo, HeaderTitle, ColumnWidth, TitleAlignment, True)
            Return result
        End Function
        ''' <summary>
        ''' equals ListColumn
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CListColumn) As Boolean
            ' Fields are compared one at a time, and the first mismatch returns False.
            ' ColumnHeader does not override Equals, so the last check tests reference identity:
            ' two columns match only when they share the same header object.
            With objInfo
                If ItemNo.Equals(.ItemNo) = False Then Return False
                If HeaderTitle.Equals(.HeaderTitle) = False Then Return False
                If ColumnWidth.Equals(.ColumnWidth) = False Then Return False
                If TitleAlignment.Equals(.TitleAlignment) = False Then Return False
                If ColumnVisible.Equals(.ColumnVisible) = False Then Return False
                If ColumnHeader.Equals(.ColumnHeader) = False Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' This function is used to add column to listview
        ''' </summary>
        ''' <param name="objHeaderCollection"></param>
        ''' <remarks></remarks>
        Public Sub AddColumn(ByRef objHeaderCollection As ListView.ColumnHeaderCollection)
            ' Uses the stored title, width and alignment rather than myColumnHeader. The header
            ' collection creates a fresh header, and a column that is not visible adds nothing.
            If myColumnVisible Then
                objHeaderCollection.Add(myHeaderTitle, myColumnWidth, myTitleAlignment)
            End If
        End Sub
#End Region


    End Class
#End Region

#Region "CListColumnCollection"
    Public Class CListColumnCollection
        Inherits CollectionBase

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

        ''' <summary>
        ''' Default Item of CListColumnCollection
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CListColumn
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CListColumn)
            End Get
            Set(value As CListColumn)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CListColumn) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove search the underlying list with Object.Equals. The Equals
        ''' overload on CListColumn does not replace that method, so these calls find only the same
        ''' instance.
        ''' </summary>
        Public Function IndexOf(ByVal value As CListColumn) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CListColumn)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CListColumn)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CListColumn) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CListColumnCollection
            ' Shallow: the new collection holds the same CListColumn instances, so a change made
            ' to a column through one collection shows in the other.
            Dim result = New CListColumnCollection()
            For index = 0 To Count - 1
                result.Add(Item(index))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Nothing, or a different count, gives False. Otherwise the elements are compared in
        ''' pairs, in order, with CListColumn.Equals, so the same columns in a different order do
        ''' not match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CListColumnCollection) As Boolean
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False
            For index As Integer = 0 To Count - 1
                If (objInfo.Item(index).Equals(Item(index)) = False) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Sub Move(ByVal intSelect As Integer, ByVal intTarget As Integer)

        End Sub
    End Class
#End Region

End Namespace
