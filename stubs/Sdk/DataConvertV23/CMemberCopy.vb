' Stand-in helper for the host SDK's DataConvertV23 (not one of the SDK's own names): copies a data
' object of one format version into one of the other, member by member, by the members' names.
Imports System.Reflection

Namespace DRADEVIO.bt.psa.v2.Standin

    ''' <summary>
    ''' Copies every member (public field or settable property) that the source and the target have
    ''' by the same name: values as they are, or turned into the target's type (text, enum, Boolean,
    ''' number); objects member by member; lists item by item. A member only one side has keeps the
    ''' target's value.
    ''' </summary>
    Public NotInheritable Class CMemberCopy

        ''' <summary>
        ''' Enum members of one format that the other names otherwise: the older format's one state
        ''' for an entry to write (Edit) is a new entry in the newer one; its FaxFolder is Fax.
        ''' </summary>
        Private Shared ReadOnly myEnumAliases As String(,) = { _
            {"Edit", "CreateData"}, {"CreateData", "Edit"}, {"UpdateData", "Edit"}, _
            {"FaxFolder", "Fax"}, {"Fax", "FaxFolder"}}

        Private Sub New()
        End Sub

        ''' <summary>A new object of the target type with the source's members copied in.</summary>
        Public Shared Function ConvertTo(Of T As New)(ByVal source As Object) As T
            If source Is Nothing Then Return Nothing
            Dim target As New T
            CopyInto(source, target)
            Return target
        End Function

        ''' <summary>Copies the source's members into the target's members of the same name.</summary>
        Public Shared Sub CopyInto(ByVal source As Object, ByVal target As Object)
            If source Is Nothing OrElse target Is Nothing Then Exit Sub
            If TypeOf source Is IList AndAlso TypeOf target Is IList Then CopyList(DirectCast(source, IList), DirectCast(target, IList))
            For Each member As MemberInfo In WritableMembers(target.GetType())
                Dim sourceMember As MemberInfo = ReadableMember(source.GetType(), member.Name)
                If sourceMember Is Nothing Then Continue For
                Dim value As Object = GetValue(sourceMember, source)
                Dim targetType As Type = MemberType(member)
                Dim converted As Object = Nothing
                If ConvertValue(value, targetType, GetValue(member, target), converted) Then SetValue(member, target, converted)
            Next
        End Sub

        ''' <summary>The source value in the target type; False when it has no form in that type.</summary>
        Private Shared Function ConvertValue(ByVal value As Object, ByVal targetType As Type, ByVal current As Object, ByRef result As Object) As Boolean
            If value Is Nothing Then
                If targetType.IsValueType Then Return False
                If targetType Is GetType(String) Then result = Nothing : Return True
                Return False
            End If
            Dim sourceType As Type = value.GetType()
            If targetType.IsEnum Then
                Dim strName As String = value.ToString()
                If [Enum].IsDefined(targetType, strName) Then result = [Enum].Parse(targetType, strName) : Return True
                For i As Integer = 0 To myEnumAliases.GetLength(0) - 1
                    If myEnumAliases(i, 0) = strName AndAlso [Enum].IsDefined(targetType, myEnumAliases(i, 1)) Then
                        result = [Enum].Parse(targetType, myEnumAliases(i, 1))
                        Return True
                    End If
                Next
                Return False
            End If
            If targetType Is GetType(String) Then
                If sourceType.IsPrimitive OrElse sourceType.IsEnum OrElse sourceType Is GetType(String) OrElse sourceType Is GetType(Decimal) Then
                    result = value.ToString()
                    Return True
                End If
                Return False
            End If
            If targetType.IsAssignableFrom(sourceType) AndAlso (sourceType.IsValueType OrElse sourceType Is GetType(String)) Then
                result = value
                Return True
            End If
            If targetType.IsPrimitive OrElse targetType Is GetType(Decimal) OrElse targetType Is GetType(DateTime) Then
                Try
                    result = Convert.ChangeType(value, targetType, Globalization.CultureInfo.InvariantCulture)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            If targetType Is sourceType Then
                result = CDeep.CopyOf(value)
                Return True
            End If
            If sourceType.IsValueType OrElse sourceType Is GetType(String) Then Return False
            ' An object of the other format: filled member by member, into the target's own object.
            Dim target As Object = current
            If target Is Nothing Then
                If targetType.IsAbstract OrElse targetType.GetConstructor(Type.EmptyTypes) Is Nothing Then Return False
                target = Activator.CreateInstance(targetType)
            End If
            CopyInto(value, target)
            result = target
            Return True
        End Function

        ''' <summary>Replaces the target list's items with the source's, each turned into the target's item type.</summary>
        Private Shared Sub CopyList(ByVal source As IList, ByVal target As IList)
            Dim itemType As Type = ItemTypeOf(target.GetType())
            If itemType Is Nothing Then Exit Sub
            target.Clear()
            For Each item As Object In source
                Dim converted As Object = Nothing
                If ConvertValue(item, itemType, Nothing, converted) Then target.Add(converted)
            Next
        End Sub

        Private Shared Function ItemTypeOf(ByVal listType As Type) As Type
            For Each implemented As Type In listType.GetInterfaces()
                If implemented.IsGenericType AndAlso implemented.GetGenericTypeDefinition() Is GetType(IList(Of )) Then
                    Return implemented.GetGenericArguments()(0)
                End If
            Next
            Return Nothing
        End Function

        Private Shared Function WritableMembers(ByVal type As Type) As List(Of MemberInfo)
            Dim result As New List(Of MemberInfo)
            For Each field As FieldInfo In type.GetFields(BindingFlags.Instance Or BindingFlags.Public)
                If Not field.IsInitOnly Then result.Add(field)
            Next
            For Each member As PropertyInfo In type.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
                If member.CanRead AndAlso member.CanWrite AndAlso member.GetIndexParameters().Length = 0 _
                    AndAlso member.GetSetMethod() IsNot Nothing Then result.Add(member)
            Next
            Return result
        End Function

        Private Shared Function ReadableMember(ByVal type As Type, ByVal strName As String) As MemberInfo
            Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.IgnoreCase
            Dim field As FieldInfo = type.GetField(strName, flags)
            If field IsNot Nothing Then Return field
            For Each member As PropertyInfo In type.GetProperties(flags)
                If String.Equals(member.Name, strName, StringComparison.OrdinalIgnoreCase) AndAlso member.CanRead _
                    AndAlso member.GetIndexParameters().Length = 0 Then Return member
            Next
            Return Nothing
        End Function

        Private Shared Function MemberType(ByVal member As MemberInfo) As Type
            If TypeOf member Is FieldInfo Then Return DirectCast(member, FieldInfo).FieldType
            Return DirectCast(member, PropertyInfo).PropertyType
        End Function

        Private Shared Function GetValue(ByVal member As MemberInfo, ByVal owner As Object) As Object
            If TypeOf member Is FieldInfo Then Return DirectCast(member, FieldInfo).GetValue(owner)
            Return DirectCast(member, PropertyInfo).GetValue(owner, Nothing)
        End Function

        Private Shared Sub SetValue(ByVal member As MemberInfo, ByVal owner As Object, ByVal value As Object)
            If TypeOf member Is FieldInfo Then
                DirectCast(member, FieldInfo).SetValue(owner, value)
            Else
                DirectCast(member, PropertyInfo).SetValue(owner, value, Nothing)
            End If
        End Sub

    End Class

End Namespace
