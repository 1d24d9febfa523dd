Imports System.ComponentModel
Imports System.Reflection

Namespace GUI.MdiChild.AdminSetting.Common
    ''' <summary>
    ''' Shows settings data in a PropertyGrid. The data objects keep their values in public fields,
    ''' which a grid does not show, so this gives the grid one property per field (or one per
    ''' entry of a list, or one per named part): a text, flag or number field is edited in place,
    ''' an object or list field opens as a node of its own. Edits go straight into the data
    ''' objects.
    ''' </summary>
    Public Class CSettingObject
        Implements ICustomTypeDescriptor

#Region "Variable"
        ''' <summary>
        ''' Set once by the constructor, or replaced by the named-parts constructor after it
        ''' delegates, and handed out as-is by both GetProperties overloads.
        ''' </summary>
        Private myProperties As PropertyDescriptorCollection
        ''' <summary>
        ''' Only the list branch sets this, to the entry count in brackets, so every other node
        ''' shows an empty text beside its name.
        ''' </summary>
        Private myText As String = ""
#End Region

#Region "Constructor"
        ''' <summary>The fields of a data object, or the entries of a list.</summary>
        Public Sub New(ByVal objTarget As Object, ByVal blnReadOnly As Boolean)
            Dim objList As New List(Of PropertyDescriptor)
            ' The list test comes first, so a list's entries are shown rather than its own public
            ' fields; Nothing fails both tests and gives an empty collection. For example, a list
            ' of three entries gives the properties "[0]", "[1]" and "[2]" and the text "(3)".
            If TypeOf objTarget Is IList Then
                Dim objItems As IList = DirectCast(objTarget, IList)
                For intIndex As Integer = 0 To objItems.Count - 1
                    objList.Add(New CItemDescriptor(objItems, intIndex, blnReadOnly))
                Next
                myText = "(" & objItems.Count.ToString() & ")"
            ElseIf objTarget IsNot Nothing Then
                ' Only public instance fields become properties, so properties and shared fields
                ' of the data object never appear in the grid.
                For Each objField As FieldInfo In objTarget.GetType().GetFields(BindingFlags.Public Or BindingFlags.Instance)
                    objList.Add(New CFieldDescriptor(objTarget, objField, blnReadOnly))
                Next
            End If
            myProperties = New PropertyDescriptorCollection(objList.ToArray())
        End Sub

        ''' <summary>Named parts, each a node of its own; a single part shows its fields directly.</summary>
        Public Sub New(ByVal objParts As List(Of KeyValuePair(Of String, Object)), ByVal blnReadOnly As Boolean)
            ' Me.New has to be the first statement, so the choice is made inline. With exactly one
            ' part, its value's fields are built directly and the part's name is not shown. With
            ' zero or several parts, Nothing builds an empty collection, which the block below
            ' then replaces.
            Me.New(If(objParts.Count = 1, objParts(0).Value, Nothing), blnReadOnly)
            If objParts.Count <> 1 Then
                Dim objList As New List(Of PropertyDescriptor)
                For Each objPart As KeyValuePair(Of String, Object) In objParts
                    ' Each part value must not be Nothing, because CPartDescriptor reads its type
                    ' when it is built; with two parts, the grid shows two nodes named by their
                    ' keys.
                    objList.Add(New CPartDescriptor(objPart.Key, objPart.Value, blnReadOnly))
                Next
                myProperties = New PropertyDescriptorCollection(objList.ToArray())
            End If
        End Sub
#End Region

        ''' <summary>The text the grid shows beside a node: the entry count of a list, else nothing.</summary>
        Public Overrides Function ToString() As String
            Return myText
        End Function

#Region "ICustomTypeDescriptor"
        ''' <summary>
        ''' The attribute filter is not used, so both overloads give the grid the same properties.
        ''' </summary>
        Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return myProperties
        End Function

        Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return myProperties
        End Function

        ''' <summary>
        ''' The descriptors keep their own target and ignore the component they are passed, so this
        ''' wrapper can stand as the owner of every property.
        ''' </summary>
        Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function

        Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(Me, True)
        End Function

        Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me, True)
        End Function

        Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me, True)
        End Function

        ''' <summary>
        ''' This converter is what lets the grid open a node to show its properties.
        ''' </summary>
        Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return New ExpandableObjectConverter()
        End Function

        Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return Nothing
        End Function

        Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            Return Nothing
        End Function

        Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return Nothing
        End Function

        Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return EventDescriptorCollection.Empty
        End Function

        Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return EventDescriptorCollection.Empty
        End Function
#End Region

#Region "Descriptor"
        ''' <summary>
        ''' A property over one value: a text, flag, number or enum value is edited in place;
        ''' anything else is shown as a node (CSettingObject) and is not replaced itself.
        ''' </summary>
        Private MustInherit Class CValueDescriptor
            Inherits PropertyDescriptor

            ''' <summary>
            ''' For a field this is the declared type; for a list entry or a part it is the runtime
            ''' type of the value held when the descriptor was built.
            ''' </summary>
            Private myValueType As Type
            Private myReadOnly As Boolean

            Protected Sub New(ByVal strName As String, ByVal objValueType As Type, ByVal blnReadOnly As Boolean)
                MyBase.New(strName, Nothing)
                myValueType = objValueType
                myReadOnly = blnReadOnly
            End Sub

            ''' <summary>The value itself.</summary>
            Protected MustOverride Function GetRawValue() As Object
            Protected MustOverride Sub SetRawValue(ByVal objValue As Object)

            ''' <summary>True for a value edited in place.</summary>
            Private ReadOnly Property IsSimple() As Boolean
                Get
                    ' Strings and all value types, including numbers, flags and enums, count as
                    ' simple; anything else is treated as a node.
                    Return myValueType Is GetType(String) OrElse myValueType.IsValueType
                End Get
            End Property

            Public Overrides ReadOnly Property PropertyType() As Type
                Get
                    If IsSimple Then Return myValueType
                    ' Other values are typed as the wrapper, so the grid asks the wrapper for
                    ' their properties.
                    Return GetType(CSettingObject)
                End Get
            End Property

            Public Overrides ReadOnly Property ComponentType() As Type
                Get
                    Return GetType(CSettingObject)
                End Get
            End Property

            Public Overrides ReadOnly Property IsReadOnly() As Boolean
                Get
                    ' A node itself is never replaced from the grid, but the fields inside it can
                    ' still be edited unless myReadOnly is set.
                    Return myReadOnly OrElse Not IsSimple
                End Get
            End Property

            Public Overrides ReadOnly Property Converter() As TypeConverter
                Get
                    ' The value type's own converter turns text typed in the grid into the value;
                    ' for example, "30" entered for an Integer field becomes the number 30.
                    If IsSimple Then Return TypeDescriptor.GetConverter(myValueType)
                    Return New ExpandableObjectConverter()
                End Get
            End Property

            Public Overrides Function GetValue(ByVal component As Object) As Object
                If IsSimple Then Return GetRawValue()
                ' A new wrapper is built on each read, over the value as it is now, so a node's
                ' content always reflects the current data, and the read-only flag is passed down
                ' to it. A raw value of Nothing gives an empty node.
                Return New CSettingObject(GetRawValue(), myReadOnly)
            End Function

            Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
                ' The value is written straight into the data object, and then the handlers
                ' registered through AddValueChanged are told about it.
                SetRawValue(value)
                OnValueChanged(component, EventArgs.Empty)
            End Sub

            Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
                ' There is no default to go back to, so the grid offers no reset.
                Return False
            End Function

            Public Overrides Sub ResetValue(ByVal component As Object)
            End Sub

            ''' <summary>
            ''' Returning False means the grid never shows a value in bold as changed from its
            ''' default.
            ''' </summary>
            Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
                Return False
            End Function
        End Class

        ''' <summary>One public field of a data object.</summary>
        Private Class CFieldDescriptor
            Inherits CValueDescriptor

            Private myOwner As Object
            Private myField As FieldInfo

            Public Sub New(ByVal objOwner As Object, ByVal objField As FieldInfo, ByVal blnReadOnly As Boolean)
                ' The grid shows the field's own name, typed by its declared type, so a field
                ' holding Nothing still keeps its kind.
                MyBase.New(objField.Name, objField.FieldType, blnReadOnly)
                myOwner = objOwner
                myField = objField
            End Sub

            Protected Overrides Function GetRawValue() As Object
                ' The value is read from the owner each time, so changes made to the data outside
                ' the grid show up on the next read.
                Return myField.GetValue(myOwner)
            End Function

            Protected Overrides Sub SetRawValue(ByVal objValue As Object)
                myField.SetValue(myOwner, objValue)
            End Sub
        End Class

        ''' <summary>One entry of a list, named by its position ("[0]", "[1]"...).</summary>
        Private Class CItemDescriptor
            Inherits CValueDescriptor

            Private myList As IList
            Private myIndex As Integer

            Public Sub New(ByVal objList As IList, ByVal intIndex As Integer, ByVal blnReadOnly As Boolean)
                ' The entry's type is fixed here from the value it holds now; an entry of Nothing
                ' is typed Object and so appears as an empty node. For example, index 2 is named
                ' "[2]".
                MyBase.New("[" & intIndex.ToString() & "]", If(objList(intIndex) Is Nothing, GetType(Object), objList(intIndex).GetType()), blnReadOnly)
                myList = objList
                myIndex = intIndex
            End Sub

            Protected Overrides Function GetRawValue() As Object
                ' The index is fixed when the descriptor is built, so the list must not shrink
                ' while this wrapper is shown, or reading an entry past the new end fails.
                Return myList(myIndex)
            End Function

            Protected Overrides Sub SetRawValue(ByVal objValue As Object)
                ' Writing through the index replaces the entry in the caller's list itself, not in
                ' a copy.
                myList(myIndex) = objValue
            End Sub
        End Class

        ''' <summary>One named part of a section (always a node).</summary>
        Private Class CPartDescriptor
            Inherits CValueDescriptor

            Private myPart As Object

            Public Sub New(ByVal strName As String, ByVal objPart As Object, ByVal blnReadOnly As Boolean)
                ' The part's runtime type decides how it is shown, and the same object is given
                ' back on every read.
                MyBase.New(strName, objPart.GetType(), blnReadOnly)
                myPart = objPart
            End Sub

            Protected Overrides Function GetRawValue() As Object
                Return myPart
            End Function

            Protected Overrides Sub SetRawValue(ByVal objValue As Object)
            End Sub
        End Class
#End Region

    End Class
End Namespace
