Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace XgGsService
    
    ''' <summary>
    ''' Raised when the matching Async web call finishes. This call returns no value, so it uses
    ''' plain AsyncCompletedEventArgs with no Result. Edits in this file are lost when the web
    ''' reference is refreshed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AVAAddtoLogCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Each handler from here on receives typed args with a Result. Check e.Error and e.Cancelled
    ''' first, because reading Result throws when the call failed or was cancelled. Under Windows
    ''' Forms the handlers are raised on the thread that started the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AddGoAccountCompletedEventHandler(ByVal sender As Object, ByVal e As AddGoAccountCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers of this type receive AuthenticateAVACompletedEventArgs, so the typed Result can be
    ''' read without a cast once e.Error and e.Cancelled are clear.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AuthenticateAVACompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateAVACompletedEventArgs)
    
    ''' <summary>
    ''' Each delegate differs only in its args type, so a handler written for one operation cannot
    ''' be attached to another operation's completed event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub BuildPRO911GeoSearchCompletedEventHandler(ByVal sender As Object, ByVal e As BuildPRO911GeoSearchCompletedEventArgs)
    
    ''' <summary>
    ''' When several CalcAddressFeatures calls overlap, e.UserState returns the state object
    ''' supplied when that call began, which is how a handler tells the completions apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CalcAddressFeaturesCompletedEventHandler(ByVal sender As Object, ByVal e As CalcAddressFeaturesCompletedEventArgs)
    
    ''' <summary>
    ''' VB relaxed delegate conversion lets AddHandler bind a method whose e parameter is the wider
    ''' AsyncCompletedEventArgs or EventArgs, but such a handler can reach Result only by casting e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub FindAVASearchCompletedEventHandler(ByVal sender As Object, ByVal e As FindAVASearchCompletedEventArgs)
    
    ''' <summary>
    ''' Several handlers may be attached, since the delegate is multicast; if one throws, the
    ''' handlers after it in the invocation list are not run for that completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub FindAddressCompletedEventHandler(ByVal sender As Object, ByVal e As FindAddressCompletedEventArgs)
    
    ''' <summary>
    ''' sender is typed Object, so a handler must cast it before using any member of the object that
    ''' raised the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub FindIntersectionCompletedEventHandler(ByVal sender As Object, ByVal e As FindIntersectionCompletedEventArgs)
    
    ''' <summary>
    ''' A handler added after the event has been raised is not invoked for that call, so attach it
    ''' before starting the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub FindQSCompletedEventHandler(ByVal sender As Object, ByVal e As FindQSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAVAOverlaysCompletedEventHandler(ByVal sender As Object, ByVal e As GetAVAOverlaysCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAVASearchSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAVASearchSettingsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetAVASettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAVASettingsCompletedEventArgs)
    
    ''' <summary>
    ''' RemoveHandler detaches only a delegate with the same target and method, so a lambda added
    ''' inline cannot be removed later unless the delegate was first kept in a variable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetGoAccountCompletedEventHandler(ByVal sender As Object, ByVal e As GetGoAccountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetGsFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetGsFilesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetGsFoldersCompletedEventHandler(ByVal sender As Object, ByVal e As GetGsFoldersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetGsInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetGsInfoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetLastErrorMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetLastErrorMessageCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetLocationStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetLocationStringCompletedEventArgs)
    
    ''' <summary>
    ''' When the call was started on a form's UI thread, long work inside this handler keeps the
    ''' form unresponsive until the handler returns, because it runs on that thread.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetOdbcDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As GetOdbcDataSetCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetQSInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetQSInfoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetRootPathCompletedEventHandler(ByVal sender As Object, ByVal e As GetRootPathCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub InitializeSearchCompletedEventHandler(ByVal sender As Object, ByVal e As InitializeSearchCompletedEventArgs)
    
    ''' <summary>
    ''' An exception thrown inside this handler is not caught by a Try block around the Async call,
    ''' since that call has already returned by the time the handler runs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub TransformfromWGS84CompletedEventHandler(ByVal sender As Object, ByVal e As TransformfromWGS84CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub TransformtoWGS84CompletedEventHandler(ByVal sender As Object, ByVal e As TransformtoWGS84CompletedEventArgs)
    
    ''' <summary>
    ''' The event source keeps a reference to each attached handler, so an object whose method is
    ''' attached here stays alive as long as the source does, unless the handler is removed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UpdateGoAccountCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateGoAccountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UpdateGoDevicesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateGoDevicesCompletedEventArgs)
    
    ''' <summary>
    ''' Like the other handler types, this one lives in the XgGsService namespace, so code elsewhere
    ''' needs an Imports or a qualified name to declare a variable of it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UpdateXGLayerCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateXGLayerCompletedEventArgs)
    
End Namespace
