' Holds the XML-serializable data classes clsQS and clsXGLayer, plus a family of
' AsyncCompletedEventArgs subclasses, one per asynchronous operation, each carrying that
' operation's outcome. The data classes are plain property pairs over private backing fields with
' no validation, so whatever the serializer or a caller writes is stored as is. Each event-args
' class gets an Object array, an error, a cancellation flag and user state through a Friend
' constructor. Its Result property first rethrows any recorded error or cancellation and only then
' converts element zero to the declared type. Read Result in a handler only after checking Error
' or Cancelled, or inside a Try block.
Option Strict On
Option Explicit On


Namespace XgGsService
    
    ''' <summary>
    ''' Serializable allows runtime serialization of the private fields. XmlType places the type in
    ''' the XML namespace named there, so a peer expecting elements in another namespace will not
    ''' match them. DebuggerStepThrough makes the debugger step over these accessors instead of into
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsQS
        
        ''' <summary>
        ''' Each backing field holds exactly what its property last received. A new instance starts
        ''' with Nothing for every String and 0.0 for both Doubles.
        ''' </summary>
        Private webIDField As String
        
        ''' <summary>
        ''' Height and Width are the only numeric members. As non-nullable Doubles they are always
        ''' written by XmlSerializer, even when never set, so a sent 0 cannot be told apart from a
        ''' value nobody assigned.
        ''' </summary>
        Private heightField As Double
        
        Private widthField As Double
        
        ''' <summary>
        ''' Stored as a String rather than a number, so a caller needing a numeric value must parse
        ''' it; nothing here checks its format.
        ''' </summary>
        Private idxGridSizeField As String
        
        Private tableField As String
        
        Private typeField As String
        
        Private locFieldsField As String
        
        Private infoFieldsField As String
        
        Private orderByField As String
        
        Private projectionField As String
        
        Private shapeTypeField As String
        
        Private searchTypeField As String
        
        Private dbField As String
        
        Private fieldField As String
        
        Private promptField As String
        
        Private fileNameField As String
        
        ''' <summary>
        ''' XmlSerializer picks up public properties that have both Get and Set. Each becomes a
        ''' child element named exactly like the property, so renaming a property changes the XML
        ''' that is produced and accepted.
        ''' </summary>
        Public Property WebID() As String
            Get
                Return Me.webIDField
            End Get
            Set
                Me.webIDField = value
            End Set
        End Property
        
        Public Property Height() As Double
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        Public Property Width() As Double
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The lower-case spelling of idxGridSize carries into the element name. XML names are
        ''' case-sensitive, so changing the casing breaks matching with the other side.
        ''' </summary>
        Public Property idxGridSize() As String
            Get
                Return Me.idxGridSizeField
            End Get
            Set
                Me.idxGridSizeField = value
            End Set
        End Property
        
        Public Property Table() As String
            Get
                Return Me.tableField
            End Get
            Set
                Me.tableField = value
            End Set
        End Property
        
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property LocFields() As String
            Get
                Return Me.locFieldsField
            End Get
            Set
                Me.locFieldsField = value
            End Set
        End Property
        
        Public Property InfoFields() As String
            Get
                Return Me.infoFieldsField
            End Get
            Set
                Me.infoFieldsField = value
            End Set
        End Property
        
        Public Property OrderBy() As String
            Get
                Return Me.orderByField
            End Get
            Set
                Me.orderByField = value
            End Set
        End Property
        
        Public Property Projection() As String
            Get
                Return Me.projectionField
            End Get
            Set
                Me.projectionField = value
            End Set
        End Property
        
        Public Property ShapeType() As String
            Get
                Return Me.shapeTypeField
            End Get
            Set
                Me.shapeTypeField = value
            End Set
        End Property
        
        Public Property SearchType() As String
            Get
                Return Me.searchTypeField
            End Get
            Set
                Me.searchTypeField = value
            End Set
        End Property
        
        Public Property DB() As String
            Get
                Return Me.dbField
            End Get
            Set
                Me.dbField = value
            End Set
        End Property
        
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property Prompt() As String
            Get
                Return Me.promptField
            End Get
            Set
                Me.promptField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No property checks or adjusts another, so any combination of values, including all
        ''' Nothing, is accepted and sent as is.
        ''' </summary>
        Public Property FileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Second serializable data class, with the same namespace placement as clsQS;
    ''' UpdateXGLayerCompletedEventArgs hands one of these back through its Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.225"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsXGLayer
        
        ''' <summary>
        ''' Tag and ARLayer are typed Object. XmlSerializer writes such members with an xsi:type
        ''' attribute and can handle only a runtime value whose type it knows, such as a primitive;
        ''' any other type makes serialization throw.
        ''' </summary>
        Private tagField As Object
        
        Private fullDSNField As String
        
        Private workspacePathField As String
        
        Private hasHyperlinksField As Boolean
        
        Private xGVisibleField As Boolean
        
        ''' <summary>
        ''' Two Boolean arrays with no link between their lengths or to FeatureCount. Code that
        ''' indexes them must check bounds itself, and either may be Nothing on a fresh instance.
        ''' </summary>
        Private layerGridOnField() As Boolean
        
        Private layerFieldOnField() As Boolean
        
        Private dataSetNameField As String
        
        Private allowIDField As Boolean
        
        ''' <summary>
        ''' Plain Integer with no range check, so a negative count is stored as readily as a
        ''' positive one.
        ''' </summary>
        Private featureCountField As Integer
        
        Private hasXGImageLinkField As Boolean
        
        Private xGImageLinkField As String
        
        Private xGPhotoPathField As String
        
        Private xGShapeTypeField As String
        
        Private xGDataSourceTypeField As String
        
        Private xGPersonalLayerPathField As String
        
        Private aRLayerField As Object
        
        ''' <summary>
        ''' The parent, level, layer and child numbers are unchecked Integers that all start at 0.
        ''' Since 0 also looks like a valid index, it cannot by itself signal "not set".
        ''' </summary>
        Private xGParentIndexField As Integer
        
        Private xGLevelField As Integer
        
        Private xGDefaultFieldField As String
        
        Private xGLayerNameField As String
        
        Private xGLayerIndexField As Integer
        
        ''' <summary>
        ''' Defaults to False on a new instance and is always serialized, so the receiving side
        ''' always sees an explicit value.
        ''' </summary>
        Private xGIsGroupField As Boolean
        
        Private xGChildIndexField As Integer
        
        Private tabCntField As Integer
        
        Public Property Tag() As Object
            Get
                Return Me.tagField
            End Get
            Set
                Me.tagField = value
            End Set
        End Property
        
        Public Property FullDSN() As String
            Get
                Return Me.fullDSNField
            End Get
            Set
                Me.fullDSNField = value
            End Set
        End Property
        
        Public Property WorkspacePath() As String
            Get
                Return Me.workspacePathField
            End Get
            Set
                Me.workspacePathField = value
            End Set
        End Property
        
        Public Property HasHyperlinks() As Boolean
            Get
                Return Me.hasHyperlinksField
            End Get
            Set
                Me.hasHyperlinksField = value
            End Set
        End Property
        
        Public Property XGVisible() As Boolean
            Get
                Return Me.xGVisibleField
            End Get
            Set
                Me.xGVisibleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Get hands out the stored array itself and Set keeps the caller's array without copying.
        ''' A change made through either reference therefore shows up in this object and in anything
        ''' serialized from it afterwards.
        ''' </summary>
        Public Property LayerGridOn() As Boolean()
            Get
                Return Me.layerGridOnField
            End Get
            Set
                Me.layerGridOnField = value
            End Set
        End Property
        
        Public Property LayerFieldOn() As Boolean()
            Get
                Return Me.layerFieldOnField
            End Get
            Set
                Me.layerFieldOnField = value
            End Set
        End Property
        
        Public Property DataSetName() As String
            Get
                Return Me.dataSetNameField
            End Get
            Set
                Me.dataSetNameField = value
            End Set
        End Property
        
        Public Property AllowID() As Boolean
            Get
                Return Me.allowIDField
            End Get
            Set
                Me.allowIDField = value
            End Set
        End Property
        
        Public Property FeatureCount() As Integer
            Get
                Return Me.featureCountField
            End Get
            Set
                Me.featureCountField = value
            End Set
        End Property
        
        Public Property HasXGImageLink() As Boolean
            Get
                Return Me.hasXGImageLinkField
            End Get
            Set
                Me.hasXGImageLinkField = value
            End Set
        End Property
        
        Public Property XGImageLink() As String
            Get
                Return Me.xGImageLinkField
            End Get
            Set
                Me.xGImageLinkField = value
            End Set
        End Property
        
        Public Property XGPhotoPath() As String
            Get
                Return Me.xGPhotoPathField
            End Get
            Set
                Me.xGPhotoPathField = value
            End Set
        End Property
        
        Public Property XGShapeType() As String
            Get
                Return Me.xGShapeTypeField
            End Get
            Set
                Me.xGShapeTypeField = value
            End Set
        End Property
        
        Public Property XGDataSourceType() As String
            Get
                Return Me.xGDataSourceTypeField
            End Get
            Set
                Me.xGDataSourceTypeField = value
            End Set
        End Property
        
        Public Property XGPersonalLayerPath() As String
            Get
                Return Me.xGPersonalLayerPathField
            End Get
            Set
                Me.xGPersonalLayerPathField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds an arbitrary object, and the same serializer restriction as Tag applies whenever
        ''' an instance is sent or received.
        ''' </summary>
        Public Property ARLayer() As Object
            Get
                Return Me.aRLayerField
            End Get
            Set
                Me.aRLayerField = value
            End Set
        End Property
        
        Public Property XGParentIndex() As Integer
            Get
                Return Me.xGParentIndexField
            End Get
            Set
                Me.xGParentIndexField = value
            End Set
        End Property
        
        Public Property XGLevel() As Integer
            Get
                Return Me.xGLevelField
            End Get
            Set
                Me.xGLevelField = value
            End Set
        End Property
        
        Public Property XGDefaultField() As String
            Get
                Return Me.xGDefaultFieldField
            End Get
            Set
                Me.xGDefaultFieldField = value
            End Set
        End Property
        
        Public Property XGLayerName() As String
            Get
                Return Me.xGLayerNameField
            End Get
            Set
                Me.xGLayerNameField = value
            End Set
        End Property
        
        Public Property XGLayerIndex() As Integer
            Get
                Return Me.xGLayerIndexField
            End Get
            Set
                Me.xGLayerIndexField = value
            End Set
        End Property
        
        Public Property XGIsGroup() As Boolean
            Get
                Return Me.xGIsGroupField
            End Get
            Set
                Me.xGIsGroupField = value
            End Set
        End Property
        
        Public Property XGChildIndex() As Integer
            Get
                Return Me.xGChildIndexField
            End Get
            Set
                Me.xGChildIndexField = value
            End Set
        End Property
        
        Public Property TabCnt() As Integer
            Get
                Return Me.tabCntField
            End Get
            Set
                Me.tabCntField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result yields a Boolean; the other completion classes below
    ''' follow the same pattern with their own result types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuildPRO911GeoSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept by reference exactly as passed in. Only element 0 is ever read, so extra elements
        ''' are ignored; an empty array makes Result throw IndexOutOfRangeException, and a Nothing
        ''' array makes it throw NullReferenceException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create one. The base constructor records
        ''' error, cancellation and user state before the results are stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' If an error was recorded, throws a TargetInvocationException wrapping Error;
                ' otherwise throws InvalidOperationException if Cancelled is True. Either way no
                ' value is read from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict, CType from Object to Boolean goes through the VB runtime
                ' conversion. A boxed Boolean passes straight through, a String such as "True" is
                ' parsed, and Nothing gives False, so a False Result can also mean an empty slot.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A String result. Several classes here return the same type, yet each is a separate class, so
    ''' a handler typed for one cannot receive another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRootPathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed on to the base class unchanged. It lets a caller with several calls
        ''' in flight tell which request this completion belongs to.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String uses the VB runtime conversion. A String comes back
                ' unchanged, Nothing stays Nothing, and other values such as numbers come back as
                ' their text form.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A String result read the same way as GetRootPath's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGsFoldersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Result has no cache: every read repeats the error check and the conversion, so
                ' reading it twice after a failure throws twice.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose String result is read only after RaiseExceptionIfNecessary
    ''' passes. A transport failure is therefore reported as an exception, not as message text in
    ''' Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLastErrorMessageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another String result. Error and Cancelled can be read from the base class without throwing;
    ''' only Result throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGsFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A String result. Whatever text comes back is passed on without parsing, so any coordinates
    ''' it contains must be parsed by the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TransformtoWGS84CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as TransformtoWGS84CompletedEventArgs, with a String Result and no parsing or
    ''' validation of its content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TransformfromWGS84CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Returns a clsQS, the first data class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetQSInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsQS
            Get
                Me.RaiseExceptionIfNecessary
                ' For a class type, CType from Object is a reference cast. Nothing passes through
                ' as Nothing, and an object of any other type throws InvalidCastException instead
                ' of being converted.
                Return CType(Me.results(0),clsQS)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A Boolean result, with the same conversion and default-to-False behavior as
    ''' BuildPRO911GeoSearch.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InitializeSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Returns a System.Data.DataSet. Result is ReadOnly, but the DataSet it hands out is not
    ''' protected from changes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGsInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the stored instance itself, not a copy. Tables or rows changed
                ' through one Result read are seen by every later read and by any other holder of
                ' the same event args.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result, read through the same reference cast as GetGsInfo's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindAVASearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result. A Nothing in slot 0 comes back as Nothing, so handlers must test for it
    ''' before touching Tables.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindQSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result with the same read-and-cast path. Whether it holds any rows is up to the
    ''' caller to check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindAddressCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result. Like the others, it throws before casting if the call reported an error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CalcAddressFeaturesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result with the shared error-first, then-cast behavior.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FindIntersectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Returns the clsXGLayer instance from results(0) as is. Its arrays and Object members are
    ''' shared with whatever else holds that instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateXGLayerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsXGLayer
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting to clsXGLayer accepts only that exact class or one derived from it.
                ' Anything else in slot 0 throws InvalidCastException.
                Return CType(Me.results(0),clsXGLayer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result, read through the same reference cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAVASearchSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A Boolean result. Because Nothing converts to False, a missing value and a real False look
    ''' the same to the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AuthenticateAVACompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String result using the runtime String conversion described for GetRootPath.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLocationStringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A Boolean result, converted like the other Boolean completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateGoAccountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A Boolean result; a handler should check Error before trusting a False here, because Result
    ''' throws instead of returning False on failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddGoAccountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A Boolean result with the same rethrow-then-convert path.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateGoDevicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result, returned by reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGoAccountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result; repeated reads return the same instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAVAOverlaysCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet result, with the same guard and cast as the other DataSet completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAVASettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The last DataSet completion. As with every class here, the stored results array is never
    ''' copied or checked until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetOdbcDataSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
