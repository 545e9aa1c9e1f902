' Plain stand-in for the workflow runtime (System.Activities), which no package registry serves.
' It holds only the members that the compiled expression root and its host call.
Imports System.Linq.Expressions

Namespace System.Activities.XamlIntegration

    ''' <summary>
    ''' What the runtime calls on a workflow's compiled expressions.
    ''' </summary>
    Public Interface ICompiledExpressionRoot
        Function GetLanguage() As String
        Function CanExecuteExpression(ByVal type As Type, ByVal expressionText As String, ByVal isReference As Boolean, ByVal locations As IList(Of LocationReference), ByRef expressionId As Integer) As Boolean
        Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext) As Object
        Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As IList(Of Location)) As Object
        Function GetRequiredLocations(ByVal expressionId As Integer) As IList(Of String)
        Function GetExpressionTreeForExpression(ByVal expressionId As Integer, ByVal locationReferences As IList(Of LocationReference)) As Expression
    End Interface

    ''' <summary>
    ''' Base of the generated data contexts. It keeps a copy of its locations' values: the getters
    ''' and setters of the generated properties work on that copy, GetValueTypeValues loads it from
    ''' the locations and SetValueTypeValues stores it back.
    ''' </summary>
    Public MustInherit Class CompiledDataContext
        Private ReadOnly locations As IList(Of Location)
        Private ReadOnly values As Object()

        ''' <summary>
        ''' Resolves each reference to its Location in the activity context.
        ''' </summary>
        Protected Sub New(ByVal locationReferences As IList(Of LocationReference), ByVal activityContext As ActivityContext)
            Me.New(locationReferences.Select(Function(reference) activityContext.GetLocation(reference)).ToList())
        End Sub
        Protected Sub New(ByVal locations As IList(Of Location))
            Me.locations = locations
            Me.values = New Object(locations.Count - 1) {}
        End Sub
        ''' <summary>
        ''' References only, with no runtime locations: for building expression trees.
        ''' </summary>
        Protected Sub New(ByVal locationReferences As IList(Of LocationReference))
            Me.New(New Location(locationReferences.Count - 1) {})
        End Sub

        Protected Function GetVariableValue(ByVal index As Integer) As Object
            Return Me.values(index)
        End Function
        Protected Sub SetVariableValue(ByVal index As Integer, ByVal value As Object)
            Me.values(index) = value
        End Sub
        Protected Overridable Sub GetValueTypeValues()
            For index As Integer = 0 To Me.locations.Count - 1
                Me.values(index) = Me.locations(index).Value
            Next
        End Sub
        Protected Overridable Sub SetValueTypeValues()
            For index As Integer = 0 To Me.locations.Count - 1
                Me.locations(index).Value = Me.values(index)
            Next
        End Sub

        ''' <summary>
        ''' The stand-in hands the tree on as it is.
        ''' </summary>
        Protected Function RewriteExpressionTree(ByVal originalExpression As Expression) As Expression
            Return originalExpression
        End Function

        ''' <summary>
        ''' The stand-in's workflow has one data context, the root's.
        ''' </summary>
        Protected Shared Function GetDataContextActivities(ByVal compiledRoot As Activity, ByVal forImplementation As Boolean) As Object
            Return compiledRoot
        End Function
        ''' <summary>
        ''' The same array of compiledDataContextCount slots each time for the same activity context.
        ''' </summary>
        Protected Shared Function GetCompiledDataContextCache(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
            If activityContext.compiledDataContexts Is Nothing Then
                activityContext.compiledDataContexts = New CompiledDataContext(compiledDataContextCount - 1) {}
            End If
            Return activityContext.compiledDataContexts
        End Function

        Public Function GetLocation(Of T)(ByVal getMethod As Func(Of T), ByVal setMethod As Action(Of T), ByVal expressionId As Integer, ByVal compiledRootActivity As Activity, ByVal activityContext As ActivityContext) As Location(Of T)
            Return Me.GetLocation(getMethod, setMethod)
        End Function
        ''' <summary>
        ''' A location whose reads call the getter and whose writes call the setter.
        ''' </summary>
        Public Function GetLocation(Of T)(ByVal getMethod As Func(Of T), ByVal setMethod As Action(Of T)) As Location(Of T)
            Return New DelegateLocation(Of T)(getMethod, setMethod)
        End Function

        Private Class DelegateLocation(Of T)
            Inherits Location(Of T)
            Private ReadOnly getMethod As Func(Of T)
            Private ReadOnly setMethod As Action(Of T)
            Public Sub New(ByVal getMethod As Func(Of T), ByVal setMethod As Action(Of T))
                Me.getMethod = getMethod
                Me.setMethod = setMethod
            End Sub
            Public Overrides Property Value As T
                Get
                    Return Me.getMethod()
                End Get
                Set(ByVal value As T)
                    Me.setMethod(value)
                End Set
            End Property
        End Class
    End Class

End Namespace
