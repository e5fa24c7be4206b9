' Part of the Xipton.Razor stand-in (see RazorMachine.vb): the base class of the class that
' System.Web.Razor generates from a template, with the write methods its generated code calls,
' and the model wrapper that lets the template read a model of any type through `dynamic`.
Imports System.Dynamic
Imports System.Net
Imports System.Reflection

Namespace Xipton.Razor

    Public MustInherit Class RazorTemplateBase

        Private ReadOnly m_Output As New StringBuilder

        ''' <summary>The model; the generated class shows it to the template as `Model` (dynamic).</summary>
        Public Property TemplateModel As Object

        Public ReadOnly Property Output As String
            Get
                Return m_Output.ToString()
            End Get
        End Property

        Public MustOverride Sub Execute()

        ''' <summary>@expr: HTML-encoded, unless it comes from Raw.</summary>
        Public Sub Write(ByVal value As Object)
            WriteTo(Nothing, value)
        End Sub

        ''' <summary>The template's own markup, as it stands.</summary>
        Public Sub WriteLiteral(ByVal value As Object)
            WriteLiteralTo(Nothing, value)
        End Sub

        Public Sub WriteTo(ByVal writer As TextWriter, ByVal value As Object)
            WriteLiteralTo(writer, Encode(value))
        End Sub

        Public Sub WriteLiteralTo(ByVal writer As TextWriter, ByVal value As Object)
            If value Is Nothing Then Return
            If writer Is Nothing Then
                m_Output.Append(value.ToString())
            Else
                writer.Write(value.ToString())
            End If
        End Sub

        ''' <summary>
        ''' An attribute with code in its value, e.g. src="@Model.Logo". Each value is a tuple of
        ''' (its leading space, position), (its text or object, position) and whether it is literal
        ''' text. An attribute whose only value is null or false is left out, as ASP.NET Web Pages does.
        ''' </summary>
        Public Sub WriteAttribute(ByVal name As String, ByVal prefix As Tuple(Of String, Integer), ByVal suffix As Tuple(Of String, Integer),
                                  ByVal ParamArray values As Object())
            Dim space As String = Nothing, value As Object = Nothing, literal As Boolean
            If values.Length = 1 Then
                ReadAttributeValue(values(0), space, value, literal)
                If value Is Nothing OrElse (TypeOf value Is Boolean AndAlso Not CBool(value)) Then Return
            End If
            WriteLiteral(prefix.Item1)
            For Each part In values
                ReadAttributeValue(part, space, value, literal)
                If value Is Nothing Then Continue For
                WriteLiteral(space)
                If literal Then
                    WriteLiteral(value)
                Else
                    Write(value)
                End If
            Next
            WriteLiteral(suffix.Item1)
        End Sub

        Private Shared Sub ReadAttributeValue(ByVal part As Object, ByRef space As String, ByRef value As Object, ByRef literal As Boolean)
            Dim text = TryCast(part, Tuple(Of Tuple(Of String, Integer), Tuple(Of String, Integer), Boolean))
            If text IsNot Nothing Then
                space = text.Item1.Item1 : value = text.Item2.Item1 : literal = text.Item3
            Else
                Dim code = DirectCast(part, Tuple(Of Tuple(Of String, Integer), Tuple(Of Object, Integer), Boolean))
                space = code.Item1.Item1 : value = code.Item2.Item1 : literal = code.Item3
            End If
        End Sub

        ''' <summary>@Raw(expr): the value written without HTML encoding.</summary>
        Public Function Raw(ByVal value As Object) As RawString
            Return New RawString(If(value Is Nothing, "", value.ToString()))
        End Function

        Private Shared Function Encode(ByVal value As Object) As String
            If value Is Nothing Then Return Nothing
            If TypeOf value Is RawString Then Return value.ToString()
            Return WebUtility.HtmlEncode(value.ToString())
        End Function

    End Class

    ''' <summary>Text that Write puts out as it is.</summary>
    Public Class RawString
        Private ReadOnly m_Text As String

        Public Sub New(ByVal text As String)
            m_Text = text
        End Sub

        Public Overrides Function ToString() As String
            Return m_Text
        End Function
    End Class

    ''' <summary>
    ''' Shows a model whose type the template's assembly cannot see (an anonymous type of the caller)
    ''' to `dynamic`: its public properties and fields by name, read through reflection.
    ''' </summary>
    Friend Class RazorModel
        Inherits DynamicObject

        Private ReadOnly m_Value As Object

        Private Sub New(ByVal value As Object)
            m_Value = value
        End Sub

        Friend Shared Function Wrap(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is IDynamicMetaObjectProvider OrElse value.GetType().IsVisible Then Return value
            If TypeOf value Is IEnumerable Then
                Dim items As New List(Of Object)
                For Each item In CType(value, IEnumerable)
                    items.Add(Wrap(item))
                Next
                Return items
            End If
            Return New RazorModel(value)
        End Function

        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance
            If binder.IgnoreCase Then flags = flags Or BindingFlags.IgnoreCase
            Dim prop As PropertyInfo = m_Value.GetType().GetProperty(binder.Name, flags)
            If prop IsNot Nothing AndAlso prop.GetIndexParameters().Length = 0 Then
                result = Wrap(prop.GetValue(m_Value, Nothing))
                Return True
            End If
            Dim fld As FieldInfo = m_Value.GetType().GetField(binder.Name, flags)
            If fld IsNot Nothing Then
                result = Wrap(fld.GetValue(m_Value))
                Return True
            End If
            Return False
        End Function

        Public Overrides Function ToString() As String
            Return m_Value.ToString()
        End Function

    End Class

End Namespace
