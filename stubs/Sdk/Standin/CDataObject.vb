' Stand-in helper for the host SDK (not one of the SDK's own names): the base that gives every
' stand-in data object its real Copy and Equals.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization

Namespace DRADEVIO.bt.psa.v2.Standin

    ''' <summary>
    ''' Base of a stand-in data object: Copy is a deep copy of every field, Equals compares the
    ''' values of every field (the edit flag aside, which is bookkeeping, not a value).
    ''' </summary>
    Public MustInherit Class CDataObject(Of T As CDataObject(Of T))

        ''' <summary>A deep copy: no field of the copy shares an object with the original.</summary>
        Public Function Copy() As T
            Return DirectCast(CDeep.CopyOf(Me), T)
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return CDeep.ValueEquals(Me, obj)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return GetType(T).GetHashCode()
        End Function

        ''' <summary>Puts every field back to the value of a new object, but the fields named.</summary>
        Protected Sub ResetFields(ByVal ParamArray keep() As String)
            Dim fresh As Object = Activator.CreateInstance(Me.GetType())
            For Each field As FieldInfo In CDeep.FieldsOf(Me.GetType())
                If Array.IndexOf(keep, field.Name) < 0 Then field.SetValue(Me, field.GetValue(fresh))
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Base of a stand-in collection of data objects (0-based), with a deep Copy and an
    ''' element-wise Equals.
    ''' </summary>
    Public Class CDataCollection(Of TItem, TSelf As CDataCollection(Of TItem, TSelf))
        Inherits System.Collections.ObjectModel.Collection(Of TItem)

        Public Function Copy() As TSelf
            Return DirectCast(CDeep.CopyOf(Me), TSelf)
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return CDeep.ValueEquals(Me, obj)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return GetType(TSelf).GetHashCode()
        End Function

        ''' <summary>True when an item is new, changed or deleted.</summary>
        Public Function IsEdited() As Boolean
            For Each item As TItem In Me
                If CDeep.FlagOf(item) <> Nothing AndAlso CDeep.IsEditedFlag(CDeep.FlagOf(item)) Then Return True
            Next
            Return False
        End Function

        ''' <summary>True when an item is marked in error or duplicate.</summary>
        Public Function IsError() As Boolean
            For Each item As TItem In Me
                If CDeep.FlagOf(item) <> Nothing AndAlso CDeep.IsErrorFlag(CDeep.FlagOf(item)) Then Return True
            Next
            Return False
        End Function

    End Class

    ''' <summary>Reflection helpers behind Copy and Equals.</summary>
    Public NotInheritable Class CDeep

        Private Sub New()
        End Sub

        ''' <summary>Instance fields of a type and its bases (the framework's own bases included).</summary>
        Public Shared Function FieldsOf(ByVal type As Type) As List(Of FieldInfo)
            Dim result As New List(Of FieldInfo)
            Dim current As Type = type
            While current IsNot Nothing AndAlso current IsNot GetType(Object)
                result.AddRange(current.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly))
                current = current.BaseType
            End While
            Return result
        End Function

        Private Shared Function IsValueLike(ByVal type As Type) As Boolean
            Return type.IsPrimitive OrElse type.IsEnum OrElse type Is GetType(String) OrElse type Is GetType(Decimal) _
                OrElse type Is GetType(DateTime) OrElse type Is GetType(TimeSpan) OrElse type Is GetType(Guid) _
                OrElse GetType(System.Type).IsAssignableFrom(type) OrElse GetType([Delegate]).IsAssignableFrom(type)
        End Function

        Public Shared Function CopyOf(ByVal source As Object) As Object
            Return CopyOf(source, New Dictionary(Of Object, Object)(ReferenceComparer.Instance))
        End Function

        Private Shared Function CopyOf(ByVal source As Object, ByVal done As Dictionary(Of Object, Object)) As Object
            If source Is Nothing Then Return Nothing
            Dim type As Type = source.GetType()
            If IsValueLike(type) Then
                If GetType([Delegate]).IsAssignableFrom(type) Then Return Nothing
                Return source
            End If
            If done.ContainsKey(source) Then Return done(source)
            If type.IsArray Then
                Dim sourceArray As Array = DirectCast(source, Array)
                Dim copyArray As Array = DirectCast(sourceArray.Clone(), Array)
                done.Add(source, copyArray)
                If sourceArray.Rank = 1 Then
                    For i As Integer = 0 To sourceArray.Length - 1
                        copyArray.SetValue(CopyOf(sourceArray.GetValue(i), done), i)
                    Next
                End If
                Return copyArray
            End If
            Dim target As Object = FormatterServices.GetUninitializedObject(type)
            done.Add(source, target)
            For Each field As FieldInfo In FieldsOf(type)
                field.SetValue(target, CopyOf(field.GetValue(source), done))
            Next
            Return target
        End Function

        ''' <summary>Value equality: Nothing and "" are the same text; lists compare item by item.</summary>
        Public Shared Function ValueEquals(ByVal a As Object, ByVal b As Object) As Boolean
            If TypeOf a Is String OrElse TypeOf b Is String Then
                Return String.Equals(If(TryCast(a, String), ""), If(TryCast(b, String), ""))
            End If
            If a Is Nothing OrElse b Is Nothing Then Return a Is Nothing AndAlso b Is Nothing
            If ReferenceEquals(a, b) Then Return True
            Dim type As Type = a.GetType()
            If type IsNot b.GetType() Then Return False
            If IsValueLike(type) Then Return a.Equals(b)
            If TypeOf a Is IList Then
                Dim listA As IList = DirectCast(a, IList), listB As IList = DirectCast(b, IList)
                If listA.Count <> listB.Count Then Return False
                For i As Integer = 0 To listA.Count - 1
                    If Not ValueEquals(listA(i), listB(i)) Then Return False
                Next
                Return True
            End If
            For Each field As FieldInfo In FieldsOf(type)
                If field.Name.IndexOf("EditFlag", StringComparison.OrdinalIgnoreCase) >= 0 Then Continue For
                If Not ValueEquals(field.GetValue(a), field.GetValue(b)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>The EditFlag of a data object, as its name, or Nothing when it has none.</summary>
        Public Shared Function FlagOf(ByVal item As Object) As String
            If item Is Nothing Then Return Nothing
            Dim member As PropertyInfo = item.GetType().GetProperty("EditFlag")
            If member IsNot Nothing Then Return member.GetValue(item, Nothing).ToString()
            Dim field As FieldInfo = item.GetType().GetField("EditFlag")
            If field IsNot Nothing Then Return field.GetValue(item).ToString()
            Return Nothing
        End Function

        Public Shared Function IsEditedFlag(ByVal flag As String) As Boolean
            Return flag = "CreateData" OrElse flag = "UpdateData" OrElse flag = "DeleteData"
        End Function

        Public Shared Function IsErrorFlag(ByVal flag As String) As Boolean
            Return flag = "OnError" OrElse flag = "Duplicate"
        End Function

        Private NotInheritable Class ReferenceComparer
            Implements IEqualityComparer(Of Object)
            Public Shared ReadOnly Instance As New ReferenceComparer
            Public Shadows Function Equals(ByVal x As Object, ByVal y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
                Return ReferenceEquals(x, y)
            End Function
            Public Shadows Function GetHashCode(ByVal obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
                Return RuntimeHelpers.GetHashCode(obj)
            End Function
        End Class

    End Class

End Namespace
