' Stands in for Xipton.Razor's RazorMachine (not served), with which 002_PrivoVia's frmRazorPreview
' renders its print template (Templates\Custom.cshtml). Only what 002 calls: New RazorMachine() and
' Execute(template, model), whose ToString() is the rendered text.
' The work is handed on: Mono's System.Web.Razor 2.0 parses the template (C# Razor) and generates
' its class, the framework's CSharpCodeProvider (Mono's mcs) compiles it, and the class runs with
' the model as `Model` (dynamic). @expr is HTML-encoded, @Raw(expr) is written as it is.
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.Web.Razor

Namespace Xipton.Razor

    Public Class RazorMachine

        Private Const GeneratedNamespace As String = "Xipton.Razor.Generated"
        Private Const GeneratedClass As String = "Template"

        ''' <summary>Renders the template with the model; the result's ToString() is the output.</summary>
        Public Function Execute(ByVal templateContent As String, Optional ByVal model As Object = Nothing) As String
            Dim template As RazorTemplateBase = CreateTemplate(templateContent)
            template.TemplateModel = RazorModel.Wrap(model)
            template.Execute()
            Return template.Output
        End Function

        Private Function CreateTemplate(ByVal templateContent As String) As RazorTemplateBase
            Dim host As New RazorEngineHost(New CSharpRazorCodeLanguage())
            host.DefaultBaseClass = GetType(RazorTemplateBase).FullName
            host.DefaultNamespace = GeneratedNamespace
            host.DefaultClassName = GeneratedClass
            host.NamespaceImports.Add("System")
            host.NamespaceImports.Add("System.Collections.Generic")
            host.NamespaceImports.Add("System.Linq")

            Dim results As GeneratorResults
            Using reader As New StringReader(templateContent)
                results = New RazorTemplateEngine(host).GenerateCode(reader)
            End Using
            If Not results.Success Then
                Dim msg As New StringBuilder("The template could not be parsed:")
                For Each parseError In results.ParserErrors
                    msg.AppendLine().Append(parseError.ToString())
                Next
                Throw New InvalidOperationException(msg.ToString())
            End If

            ' The model is seen by the template as dynamic, which a VB base class cannot declare.
            Dim cls As CodeTypeDeclaration = results.GeneratedCode.Namespaces(0).Types(0)
            cls.Members.Add(New CodeSnippetTypeMember(
                "public dynamic Model { get { return TemplateModel; } }"))

            Dim parameters As New CompilerParameters()
            parameters.GenerateInMemory = True
            parameters.ReferencedAssemblies.Add("System.dll")
            parameters.ReferencedAssemblies.Add("System.Core.dll")
            parameters.ReferencedAssemblies.Add("Microsoft.CSharp.dll")
            parameters.ReferencedAssemblies.Add(GetType(RazorTemplateBase).Assembly.Location)

            Dim compiled As CompilerResults
            Using provider As New Microsoft.CSharp.CSharpCodeProvider()
                compiled = provider.CompileAssemblyFromDom(parameters, results.GeneratedCode)
            End Using
            If compiled.Errors.HasErrors Then
                Dim msg As New StringBuilder("The template could not be compiled:")
                For Each compileError As CompilerError In compiled.Errors
                    If Not compileError.IsWarning Then msg.AppendLine().Append(compileError.ToString())
                Next
                Throw New InvalidOperationException(msg.ToString())
            End If

            Dim t As Type = compiled.CompiledAssembly.GetType(GeneratedNamespace & "." & GeneratedClass)
            Return CType(Activator.CreateInstance(t), RazorTemplateBase)
        End Function

    End Class

End Namespace
