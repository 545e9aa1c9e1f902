' Evaluates six fixed VB expressions over the variables FirstName, LastName, Age (all String) and
' NameAge (String array) through typed property access instead of parsing their text at run time.
' The host first calls CanExecuteExpression, which matches an expression's exact text, result type
' and read/write kind to an id from 0 to 5. That call also runs Validate, which stores in shared
' fields how many trailing locations each typed context expects, so it must come before any
' context computes its offset. InvokeExpression then builds or reuses a typed data context whose
' properties read and write those locations, and GetExpressionTreeForExpression returns the same
' expressions as LINQ trees. Ids 0, 1, 2 and 4 are assignable locations served by a read/write
' context; ids 3 and 5 only yield values and use a read-only context.
#Region "Imports"

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports System.Linq.Expressions
Imports System.Xaml
Imports System.Reflection
Imports System.Activities
Imports System.Activities.Expressions
Imports System.Activities.XamlIntegration
Imports System.ComponentModel

#End Region


''' <summary>
''' Entry point the workflow runtime calls through ICompiledExpressionRoot. It holds no per-run data
''' itself; per-context state lives in the CompiledDataContext cache that InvokeExpression asks the
''' base class for.
''' </summary>
Public Class ArrayVariables_Expressions
        Implements System.Activities.XamlIntegration.ICompiledExpressionRoot
        ''' <summary>
        ''' The activity whose expressions this object serves; the constructor guarantees it is
        ''' never Nothing, and it is passed to every cache lookup and GetLocation call.
        ''' </summary>
        Private rootActivity As Activity
        ''' <summary>
        ''' Filled lazily on the first InvokeExpression call that takes an ActivityContext and
        ''' reused afterwards; it is kept as Object and only handed back to
        ''' GetCompiledDataContextCache.
        ''' </summary>
        Private dataContextActivities As Object
        ''' <summary>
        ''' Nothing in this class reassigns this, so every data-context lookup asks for the
        ''' implementation view of the root activity.
        ''' </summary>
        Private forImplementation As Boolean = True
        Public Sub New(ByVal rootActivity As Activity)
            ' Rejecting a missing root here means later lookups that pass rootActivity never see
            ' Nothing.
            If rootActivity Is Nothing Then
                Throw New ArgumentNullException("rootActivity")
            End If
            Me.rootActivity = rootActivity
        End Sub
#Region "ICompiledExpressionRoot Implementation"
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         EditorBrowsable(EditorBrowsableState.Never), _
         Browsable(False)> _
        Public Function GetLanguage() As String Implements ICompiledExpressionRoot.GetLanguage
            ' Tells the runtime these expressions use VB semantics.
            Return "VB"
        End Function
        ''' <summary>
        ''' Serves an expression for a live activity context, reusing typed data contexts across
        ''' calls. The cache array always has two slots: slot 0 holds the read/write context used by
        ''' ids 0, 1, 2 and 4, and slot 1 holds the read-only context used by ids 3 and 5. A slot is
        ''' filled on first use for that context and reused afterwards, so a cached context keeps
        ''' the offset computed when it was built. An id outside 0 to 5 falls through to Nothing.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         EditorBrowsable(EditorBrowsableState.Never), _
         Browsable(False)> _
        Public Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext) As Object Implements ICompiledExpressionRoot.InvokeExpression
            ' Computed once per instance; later calls skip the lookup because the field is no
            ' longer Nothing.
            If Me.dataContextActivities Is Nothing Then
                Me.dataContextActivities = ArrayVariables_Expressions_TypedDataContext0.GetDataContextActivitiesHelper(Me.rootActivity, Me.forImplementation)
            End If
            If expressionId = 0 Then
                ' The count of 2 sizes the cache so both context kinds fit in one array, with slot
                ' 0 for read/write and slot 1 for read-only.
                Dim cdc As CompiledDataContext() = ArrayVariables_Expressions_TypedDataContext2.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
                If cdc(0) Is Nothing Then
                    ' The True argument makes the constructor compute the location offset from the
                    ' shared expected count, which CanExecuteExpression's Validate call must
                    ' already have set to 4.
                    cdc(0) = New ArrayVariables_Expressions_TypedDataContext2(locations, activityContext, True)
                End If
                With CType(cdc(0), ArrayVariables_Expressions_TypedDataContext2)
                    ' Reference expressions return a Location rather than a value, so the caller
                    ' can assign through it; the getter and setter wrap the FirstName property
                    ' with the value-type sync calls.
                    Return .GetLocation(Of String)(AddressOf .ValueType___Expr0Get, AddressOf .ValueType___Expr0Set, expressionId, Me.rootActivity, activityContext)
                End With
            ElseIf expressionId = 1 Then
                Dim cdc As CompiledDataContext() = ArrayVariables_Expressions_TypedDataContext2.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
                If cdc(0) Is Nothing Then
                    cdc(0) = New ArrayVariables_Expressions_TypedDataContext2(locations, activityContext, True)
                End If
                With CType(cdc(0), ArrayVariables_Expressions_TypedDataContext2)
                    ' Same pattern as id 0 but bound to LastName.
                    Return .GetLocation(Of String)(AddressOf .ValueType___Expr1Get, AddressOf .ValueType___Expr1Set, expressionId, Me.rootActivity, activityContext)
                End With
            ElseIf expressionId = 2 Then
                Dim cdc As CompiledDataContext() = ArrayVariables_Expressions_TypedDataContext2.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
                If cdc(0) Is Nothing Then
                    cdc(0) = New ArrayVariables_Expressions_TypedDataContext2(locations, activityContext, True)
                End If
                With CType(cdc(0), ArrayVariables_Expressions_TypedDataContext2)
                    ' Same pattern as id 0 but bound to Age.
                    Return .GetLocation(Of String)(AddressOf .ValueType___Expr2Get, AddressOf .ValueType___Expr2Set, expressionId, Me.rootActivity, activityContext)
                End With
            ElseIf expressionId = 3 Then
                ' The read-only context shares the same two-slot array but lives in slot 1, so it
                ' never overwrites the read/write context in slot 0.
                Dim cdc As CompiledDataContext() = ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
                If cdc(1) Is Nothing Then
                    cdc(1) = New ArrayVariables_Expressions_TypedDataContext2_ForReadOnly(locations, activityContext, True)
                End If
                ' Value expression: returns a fresh three-element array built from FirstName,
                ' LastName and Age rather than a Location.
                Return CType(cdc(1), ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).ValueType___Expr3Get()
            ElseIf expressionId = 4 Then
                Dim cdc As CompiledDataContext() = ArrayVariables_Expressions_TypedDataContext2.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
                If cdc(0) Is Nothing Then
                    cdc(0) = New ArrayVariables_Expressions_TypedDataContext2(locations, activityContext, True)
                End If
                With CType(cdc(0), ArrayVariables_Expressions_TypedDataContext2)
                    ' Reference to the NameAge array itself; a set replaces the whole array stored
                    ' in the variable rather than changing single elements.
                    Return .GetLocation(Of String())(AddressOf .ValueType___Expr4Get, AddressOf .ValueType___Expr4Set, expressionId, Me.rootActivity, activityContext)
                End With
            ElseIf expressionId = 5 Then
                Dim cdc As CompiledDataContext() = ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.GetCompiledDataContextCacheHelper(Me.dataContextActivities, activityContext, Me.rootActivity, Me.forImplementation, 2)
                If cdc(1) Is Nothing Then
                    cdc(1) = New ArrayVariables_Expressions_TypedDataContext2_ForReadOnly(locations, activityContext, True)
                End If
                ' Returns the space-joined first three NameAge entries; see __Expr5Get for what
                ' happens when the array is shorter.
                Return CType(cdc(1), ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).ValueType___Expr5Get()
            End If
            ' Reached only for ids with no compiled expression.
            Return Nothing
        End Function

        ''' <summary>
        ''' Overload that works from already-resolved Location objects. Unlike the other overload it
        ''' uses no cache: each call builds a new context, and the Location it returns for ids 0, 1,
        ''' 2 and 4 wraps only the getter and setter, without the expression id, root or activity
        ''' context.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         EditorBrowsable(EditorBrowsableState.Never), _
         Browsable(False)> _
         Public Function InvokeExpression(ByVal expressionId As Integer, ByVal locations As IList(Of Location)) As Object Implements ICompiledExpressionRoot.InvokeExpression
            If expressionId = 0 Then
                ' The offset is still computed here from the shared expected count, so that count
                ' must already have been set by Validate.
                With New ArrayVariables_Expressions_TypedDataContext2(locations, True)
                    Return .GetLocation(Of String)(AddressOf .ValueType___Expr0Get, AddressOf .ValueType___Expr0Set)
                End With
            ElseIf expressionId = 1 Then
                With New ArrayVariables_Expressions_TypedDataContext2(locations, True)
                    Return .GetLocation(Of String)(AddressOf .ValueType___Expr1Get, AddressOf .ValueType___Expr1Set)
                End With
            ElseIf expressionId = 2 Then
                With New ArrayVariables_Expressions_TypedDataContext2(locations, True)
                    Return .GetLocation(Of String)(AddressOf .ValueType___Expr2Get, AddressOf .ValueType___Expr2Set)
                End With
            ElseIf expressionId = 3 Then
                ' A throwaway read-only context is enough here because a value expression holds no
                ' reference to it after returning.
                With New ArrayVariables_Expressions_TypedDataContext2_ForReadOnly(locations, True)
                    Return .ValueType___Expr3Get()
                End With
            ElseIf expressionId = 4 Then
                With New ArrayVariables_Expressions_TypedDataContext2(locations, True)
                    ' Location over the whole NameAge array, as in the other overload.
                    Return .GetLocation(Of String())(AddressOf .ValueType___Expr4Get, AddressOf .ValueType___Expr4Set)
                End With
            ElseIf expressionId = 5 Then
                With New ArrayVariables_Expressions_TypedDataContext2_ForReadOnly(locations, True)
                    Return .ValueType___Expr5Get()
                End With
            End If
            ' Unknown ids yield Nothing, matching the other overload.
            Return Nothing
        End Function
        ''' <summary>
        ''' Maps an expression to an id only when its text, result type and read/write kind all
        ''' match exactly. Text is compared as a whole string, so added or removed spaces make the
        ''' lookup fail. For example, text "Age" with type String and isReference True, and the four
        ''' variables at the end of locations, sets expressionId to 2. Each match also calls
        ''' Validate, which checks the variable names and types and sets the shared expected counts
        ''' that the context constructors read later.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         EditorBrowsable(EditorBrowsableState.Never), _
         Browsable(False)> _
        Public Function CanExecuteExpression(ByVal type As Type, ByVal expressionText As String, ByVal isReference As Boolean, ByVal locations As IList(Of LocationReference), ByRef expressionId As Integer) As Boolean Implements ICompiledExpressionRoot.CanExecuteExpression
            ' Validate is called with True, so the offset it checks from is derived from the list
            ' length rather than taken from the 0 passed in.
            If isReference AndAlso type Is GetType(String) AndAlso expressionText = "FirstName" AndAlso ArrayVariables_Expressions_TypedDataContext2.Validate(locations, True, 0) Then
                expressionId = 0
                Return True
            ElseIf isReference AndAlso type Is GetType(String) AndAlso expressionText = "LastName" AndAlso ArrayVariables_Expressions_TypedDataContext2.Validate(locations, True, 0) Then
                expressionId = 1
                Return True
            ElseIf isReference AndAlso type Is GetType(String) AndAlso expressionText = "Age" AndAlso ArrayVariables_Expressions_TypedDataContext2.Validate(locations, True, 0) Then
                expressionId = 2
                Return True
            ElseIf Not isReference AndAlso type Is GetType(String()) AndAlso expressionText = "{FirstName,LastName,Age}" AndAlso ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.Validate(locations, True, 0) Then
                expressionId = 3
                Return True
            ElseIf isReference AndAlso type Is GetType(String()) AndAlso expressionText = "NameAge" AndAlso ArrayVariables_Expressions_TypedDataContext2.Validate(locations, True, 0) Then
                expressionId = 4
                Return True
            ElseIf Not isReference AndAlso type Is GetType(String) AndAlso expressionText = "NameAge(0) + "" "" + NameAge(1) + "" "" +NameAge(2) + "" """ AndAlso ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.Validate(locations, True, 0) Then
                expressionId = 5
                Return True
            End If
            ' Setting -1 on failure gives the ByRef argument a defined value on every path.
            expressionId = -1
            Return False
        End Function

        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         EditorBrowsable(EditorBrowsableState.Never), _
         Browsable(False)> _
        Public Function GetRequiredLocations(ByVal expressionId As Integer) As System.Collections.Generic.IList(Of String) Implements ICompiledExpressionRoot.GetRequiredLocations
            ' Every id gets a new empty list, so none of these expressions asks for locations by
            ' name.
            Return New List(Of String)()
        End Function

        ''' <summary>
        ''' Returns a LINQ expression tree equivalent to the compiled getter for the given id. The
        ''' context is built with the single-argument constructor, which takes no activity context
        ''' and computes no offset, so the offset in each property stays at its default of zero.
        ''' Each tree is passed through the base RewriteExpressionTree before it is returned.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         EditorBrowsable(EditorBrowsableState.Never), _
         Browsable(False)> _
        Public Function GetExpressionTreeForExpression(ByVal expressionId As Integer, ByVal locationReferences As IList(Of LocationReference)) As System.Linq.Expressions.Expression Implements ICompiledExpressionRoot.GetExpressionTreeForExpression
            If expressionId = 0 Then
                Return (New ArrayVariables_Expressions_TypedDataContext2(locationReferences)).__Expr0GetTree
            ElseIf expressionId = 1 Then
                Return (New ArrayVariables_Expressions_TypedDataContext2(locationReferences)).__Expr1GetTree
            ElseIf expressionId = 2 Then
                Return (New ArrayVariables_Expressions_TypedDataContext2(locationReferences)).__Expr2GetTree
            ElseIf expressionId = 3 Then
                ' Id 3 builds its tree from the read-only context, as it does in InvokeExpression.
                Return (New ArrayVariables_Expressions_TypedDataContext2_ForReadOnly(locationReferences)).__Expr3GetTree
            ElseIf expressionId = 4 Then
                Return (New ArrayVariables_Expressions_TypedDataContext2(locationReferences)).__Expr4GetTree
            ElseIf expressionId = 5 Then
                Return (New ArrayVariables_Expressions_TypedDataContext2_ForReadOnly(locationReferences)).__Expr5GetTree
            End If
            ' Unknown ids give no tree.
            Return Nothing
        End Function
#End Region

        ''' <summary>
        ''' Base of the read/write context chain, declaring no variables of its own. It keeps the
        ''' static helpers that InvokeExpression reaches through derived names, and it ends the
        ''' Validate chain by recording an expected count of 0.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         Browsable(False), _
         EditorBrowsable(EditorBrowsableState.Never)> _
        Private Class ArrayVariables_Expressions_TypedDataContext0
            Inherits CompiledDataContext
            ''' <summary>
            ''' Shared by all instances and written only by Validate, so a constructor sees whatever
            ''' the latest Validate call stored, or 0 if none has run.
            ''' </summary>
            Private Shared expectedLocationsCount As Integer
            ''' <summary>
            ''' Each class in the chain keeps its own copy of the offset; SetLocationsOffset in the
            ''' derived classes forwards the value down so every level holds the same number.
            ''' </summary>
            Private locationsOffset As Integer
            Public Sub New(ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext, ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, activityContext)
                ' Derived classes pass False here, so only the most derived constructor computes
                ' the offset and then pushes it down through SetLocationsOffset.
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext0.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locations As IList(Of Location), ByVal computelocationsOffset As Boolean)
                MyBase.New(locations)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext0.expectedLocationsCount)
                End If
            End Sub
            ''' <summary>
            ''' Used only for building expression trees; it leaves the offset at zero.
            ''' </summary>
            Public Sub New(ByVal locationReferences As IList(Of LocationReference))
                MyBase.New(locationReferences)
            End Sub
            ''' <summary>
            ''' Thin wrapper over the base static so callers can reach it through this class's name.
            ''' </summary>
            Friend Shared Function GetDataContextActivitiesHelper(ByVal compiledRoot As Activity, ByVal forImplementation As Boolean) As Object
                Return CompiledDataContext.GetDataContextActivities(compiledRoot, forImplementation)
            End Function
            ''' <summary>
            ''' Returns the per-context cache array of the given size; InvokeExpression always asks
            ''' for 2.
            ''' </summary>
            Friend Shared Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
                Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
            End Function
            ''' <summary>
            ''' Plain setter at the bottom of the chain; derived versions store their own copy and
            ''' then call this one.
            ''' </summary>
            Public Overridable Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
                Me.locationsOffset = locationsOffsetValue
            End Sub
            ''' <summary>
            ''' With this class declaring no variables, the only effect apart from the count check
            ''' is to record an expected count of 0. The offset argument is not used at this level.
            ''' </summary>
            Public Shared Function Validate(ByVal locationReferences As IList(Of LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
                If validateLocationCount AndAlso locationReferences.Count < 0 Then
                    Return False
                End If
                ' Zero trailing locations belong to this level, so any offset computed from this
                ' count alone equals the full location count.
                ArrayVariables_Expressions_TypedDataContext0.expectedLocationsCount = 0
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Read-only counterpart of the base context, mirroring its static helpers, offset handling
        ''' and Validate, for the chain that serves ids 3 and 5.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         Browsable(False), _
         EditorBrowsable(EditorBrowsableState.Never)> _
        Private Class ArrayVariables_Expressions_TypedDataContext0_ForReadOnly
            Inherits CompiledDataContext
            ''' <summary>
            ''' Separate from the read/write chain's shared count, so validating one chain does not
            ''' change the other's.
            ''' </summary>
            Private Shared expectedLocationsCount As Integer
            Private locationsOffset As Integer
            Public Sub New(ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext, ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, activityContext)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext0_ForReadOnly.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locations As IList(Of Location), ByVal computelocationsOffset As Boolean)
                MyBase.New(locations)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext0_ForReadOnly.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locationReferences As IList(Of LocationReference))
                MyBase.New(locationReferences)
            End Sub
            Friend Shared Function GetDataContextActivitiesHelper(ByVal compiledRoot As Activity, ByVal forImplementation As Boolean) As Object
                Return CompiledDataContext.GetDataContextActivities(compiledRoot, forImplementation)
            End Function
            Friend Shared Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
                Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
            End Function
            Public Overridable Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
                Me.locationsOffset = locationsOffsetValue
            End Sub
            ''' <summary>
            ''' Same checks as the read/write base: it records an expected count of 0 and ignores
            ''' offset.
            ''' </summary>
            Public Shared Function Validate(ByVal locationReferences As IList(Of LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
                If validateLocationCount AndAlso locationReferences.Count < 0 Then
                    Return False
                End If
                ArrayVariables_Expressions_TypedDataContext0_ForReadOnly.expectedLocationsCount = 0
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Middle level of the read/write chain with no variables of its own; it passes the offset
        ''' through and forwards validation to the base.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         Browsable(False), _
         EditorBrowsable(EditorBrowsableState.Never)> _
        Private Class ArrayVariables_Expressions_TypedDataContext1
            Inherits ArrayVariables_Expressions_TypedDataContext0
            ''' <summary>
            ''' Set to 0 by this level's Validate.
            ''' </summary>
            Private Shared expectedLocationsCount As Integer
            Private locationsOffset As Integer
            Public Sub New(ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext, ByVal computelocationsOffset As Boolean)
                ' False stops the base constructor from computing its own offset; this level or a
                ' more derived one supplies it.
                MyBase.New(locations, activityContext, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext1.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locations As IList(Of Location), ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext1.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locationReferences As IList(Of LocationReference))
                MyBase.New(locationReferences)
            End Sub
            ''' <summary>
            ''' Shadows the base helper with identical behavior so the call resolves through this
            ''' class name.
            ''' </summary>
            Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
                Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
            End Function
            ''' <summary>
            ''' Shadows rather than overrides: the stored value is copied into this level's field
            ''' and then handed to the base so both levels agree.
            ''' </summary>
            Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
                Me.locationsOffset = locationsOffsetValue
                MyBase.SetLocationsOffset(locationsOffset)
            End Sub
            Public Shared Shadows Function Validate(ByVal locationReferences As IList(Of LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
                If validateLocationCount AndAlso locationReferences.Count < 0 Then
                    Return False
                End If
                ArrayVariables_Expressions_TypedDataContext1.expectedLocationsCount = 0
                ' Passing False skips the count check below, and the offset chosen by the caller
                ' is handed on unchanged.
                Return ArrayVariables_Expressions_TypedDataContext0.Validate(locationReferences, False, offset)
            End Function
        End Class

        ''' <summary>
        ''' Middle level of the read-only chain, matching the read/write middle level but deriving
        ''' from the read-only base.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         Browsable(False), _
         EditorBrowsable(EditorBrowsableState.Never)> _
        Private Class ArrayVariables_Expressions_TypedDataContext1_ForReadOnly
            Inherits ArrayVariables_Expressions_TypedDataContext0_ForReadOnly
            Private Shared expectedLocationsCount As Integer
            Private locationsOffset As Integer
            Public Sub New(ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext, ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, activityContext, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext1_ForReadOnly.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locations As IList(Of Location), ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext1_ForReadOnly.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locationReferences As IList(Of LocationReference))
                MyBase.New(locationReferences)
            End Sub
            Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
                Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
            End Function
            ''' <summary>
            ''' Stores the offset at this level and forwards it to the read-only base, keeping both
            ''' copies equal.
            ''' </summary>
            Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
                Me.locationsOffset = locationsOffsetValue
                MyBase.SetLocationsOffset(locationsOffset)
            End Sub
            ''' <summary>
            ''' Forwards to the read-only base Validate with the caller's offset and count checking
            ''' turned off.
            ''' </summary>
            Public Shared Shadows Function Validate(ByVal locationReferences As IList(Of LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
                If validateLocationCount AndAlso locationReferences.Count < 0 Then
                    Return False
                End If
                ArrayVariables_Expressions_TypedDataContext1_ForReadOnly.expectedLocationsCount = 0
                Return ArrayVariables_Expressions_TypedDataContext0_ForReadOnly.Validate(locationReferences, False, offset)
            End Function
        End Class

        ''' <summary>
        ''' Read/write typed context that maps the four workflow variables to properties at fixed
        ''' positions after the offset. Each expression has a plain getter or setter, a ValueType___
        ''' wrapper that brackets it with the base value-type sync calls, and a method that builds
        ''' its expression tree. InvokeExpression uses the wrappers; GetExpressionTreeForExpression
        ''' uses the tree builders.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         Browsable(False), _
         EditorBrowsable(EditorBrowsableState.Never)> _
        Private Class ArrayVariables_Expressions_TypedDataContext2
            Inherits ArrayVariables_Expressions_TypedDataContext1
            ''' <summary>
            ''' Set to 4 by this level's Validate; the constructors subtract it from the location
            ''' count to find where the four variables begin.
            ''' </summary>
            Private Shared expectedLocationsCount As Integer
            ''' <summary>
            ''' The offset that all four properties add to their fixed index.
            ''' </summary>
            Private locationsOffset As Integer
            Public Sub New(ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext, ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, activityContext, False)
                If computelocationsOffset Then
                    ' Worked example: with six locations and an expected count of 4, the offset is
                    ' 2, so FirstName reads index 2 and NameAge reads index 5. If Validate has not
                    ' run, the expected count is still 0 and the offset would equal the whole
                    ' count.
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext2.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locations As IList(Of Location), ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext2.expectedLocationsCount)
                End If
            End Sub
            ''' <summary>
            ''' Offset stays at zero; only used for expression trees.
            ''' </summary>
            Public Sub New(ByVal locationReferences As IList(Of LocationReference))
                MyBase.New(locationReferences)
            End Sub
            ''' <summary>
            ''' Position 0 within the four trailing variables; both get and set shift it by the
            ''' offset computed in the constructor.
            ''' </summary>
            Protected Property FirstName As System.String
                Get
                    ' The cast assumes the location holds a String, which Validate checks by the
                    ' declared type.
                    Return CType(Me.GetVariableValue(0 + locationsOffset), System.String)
                End Get
                Set(ByVal value As System.String)
                    Me.SetVariableValue(0 + locationsOffset, value)
                End Set
            End Property
            ''' <summary>
            ''' Position 1 of the trailing variables.
            ''' </summary>
            Protected Property LastName As System.String
                Get
                    Return CType(Me.GetVariableValue(1 + locationsOffset), System.String)
                End Get
                Set(ByVal value As System.String)
                    Me.SetVariableValue(1 + locationsOffset, value)
                End Set
            End Property
            ''' <summary>
            ''' Position 2; declared as String, so any numeric meaning is left to the workflow.
            ''' </summary>
            Protected Property Age As System.String
                Get
                    Return CType(Me.GetVariableValue(2 + locationsOffset), System.String)
                End Get
                Set(ByVal value As System.String)
                    Me.SetVariableValue(2 + locationsOffset, value)
                End Set
            End Property
            ''' <summary>
            ''' Position 3; getting returns the stored array itself, and setting replaces the whole
            ''' array in the variable.
            ''' </summary>
            Protected Property NameAge As System.String()
                Get
                    Return CType(Me.GetVariableValue(3 + locationsOffset), System.String())
                End Get
                Set(ByVal value As System.String())
                    Me.SetVariableValue(3 + locationsOffset, value)
                End Set
            End Property
            Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
                Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
            End Function
            ''' <summary>
            ''' Shadows the base version so the offset is stored in this class's field, which the
            ''' properties read, and then passed down the chain.
            ''' </summary>
            Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
                Me.locationsOffset = locationsOffsetValue
                MyBase.SetLocationsOffset(locationsOffset)
            End Sub
            ''' <summary>
            ''' Builds a parameterless lambda that reads FirstName on this instance, finding the
            ''' non-public getter by reflection because the property is Protected.
            ''' </summary>
            Friend Function __Expr0GetTree() As System.Linq.Expressions.Expression
                Dim expressionTree As Expression(Of System.Func(Of String)) = System.Linq.Expressions.Expression.Lambda(Of System.Func(Of String))(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2)), GetType(ArrayVariables_Expressions_TypedDataContext2).GetMethod("get_FirstName", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), New ParameterExpression(-1) {})
                ' The base class rewrites the tree before it is returned to the runtime.
                Return MyBase.RewriteExpressionTree(expressionTree)
            End Function
            ''' <summary>
            ''' Hidden from the debugger so stepping goes straight through the expression body.
            ''' </summary>
            <DebuggerHidden()> _
            Public Function __Expr0Get() As System.String
                Return Me.FirstName
            End Function
            ''' <summary>
            ''' Calls GetValueTypeValues on the base before reading, so the read happens only after
            ''' that step.
            ''' </summary>
            Public Function ValueType___Expr0Get() As System.String
                Me.GetValueTypeValues()
                Return Me.__Expr0Get
            End Function
            <DebuggerHidden()> _
            Public Sub __Expr0Set(ByVal value As System.String)
                Me.FirstName = value
            End Sub
            ''' <summary>
            ''' Order matters: GetValueTypeValues runs first, then the assignment, then
            ''' SetValueTypeValues, so the write lands between the two base sync calls.
            ''' </summary>
            Public Sub ValueType___Expr0Set(ByVal value As System.String)
                Me.GetValueTypeValues()
                Me.__Expr0Set(value)
                Me.SetValueTypeValues()
            End Sub
            ''' <summary>
            ''' Same tree shape as id 0, reading LastName instead.
            ''' </summary>
            Friend Function __Expr1GetTree() As System.Linq.Expressions.Expression
                Dim expressionTree As Expression(Of System.Func(Of String)) = System.Linq.Expressions.Expression.Lambda(Of System.Func(Of String))(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2)), GetType(ArrayVariables_Expressions_TypedDataContext2).GetMethod("get_LastName", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), New ParameterExpression(-1) {})
                Return MyBase.RewriteExpressionTree(expressionTree)
            End Function
            <DebuggerHidden()> _
            Public Function __Expr1Get() As System.String
                Return Me.LastName
            End Function
            ''' <summary>
            ''' Read wrapper for LastName, with the same sync call first.
            ''' </summary>
            Public Function ValueType___Expr1Get() As System.String
                Me.GetValueTypeValues()
                Return Me.__Expr1Get
            End Function
            <DebuggerHidden()> _
            Public Sub __Expr1Set(ByVal value As System.String)
                Me.LastName = value
            End Sub
            ''' <summary>
            ''' Write wrapper for LastName, using the same get, set, push order.
            ''' </summary>
            Public Sub ValueType___Expr1Set(ByVal value As System.String)
                Me.GetValueTypeValues()
                Me.__Expr1Set(value)
                Me.SetValueTypeValues()
            End Sub
            ''' <summary>
            ''' Same tree shape as id 0, reading Age instead.
            ''' </summary>
            Friend Function __Expr2GetTree() As System.Linq.Expressions.Expression
                Dim expressionTree As Expression(Of System.Func(Of String)) = System.Linq.Expressions.Expression.Lambda(Of System.Func(Of String))(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2)), GetType(ArrayVariables_Expressions_TypedDataContext2).GetMethod("get_Age", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), New ParameterExpression(-1) {})
                Return MyBase.RewriteExpressionTree(expressionTree)
            End Function
            <DebuggerHidden()> _
            Public Function __Expr2Get() As System.String
                Return Me.Age
            End Function
            ''' <summary>
            ''' Read wrapper for Age.
            ''' </summary>
            Public Function ValueType___Expr2Get() As System.String
                Me.GetValueTypeValues()
                Return Me.__Expr2Get
            End Function
            <DebuggerHidden()> _
            Public Sub __Expr2Set(ByVal value As System.String)
                Me.Age = value
            End Sub
            ''' <summary>
            ''' Write wrapper for Age, using the same get, set, push order.
            ''' </summary>
            Public Sub ValueType___Expr2Set(ByVal value As System.String)
                Me.GetValueTypeValues()
                Me.__Expr2Set(value)
                Me.SetValueTypeValues()
            End Sub
            ''' <summary>
            ''' Tree whose result type is String(); it reads the NameAge array reference and does
            ''' not copy it.
            ''' </summary>
            Friend Function __Expr4GetTree() As System.Linq.Expressions.Expression
                Dim expressionTree As Expression(Of System.Func(Of String())) = System.Linq.Expressions.Expression.Lambda(Of System.Func(Of String()))(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2)), GetType(ArrayVariables_Expressions_TypedDataContext2).GetMethod("get_NameAge", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), New ParameterExpression(-1) {})
                Return MyBase.RewriteExpressionTree(expressionTree)
            End Function
            <DebuggerHidden()> _
            Public Function __Expr4Get() As System.String()
                Return Me.NameAge
            End Function
            ''' <summary>
            ''' Read wrapper for the NameAge array.
            ''' </summary>
            Public Function ValueType___Expr4Get() As System.String()
                Me.GetValueTypeValues()
                Return Me.__Expr4Get
            End Function
            <DebuggerHidden()> _
            Public Sub __Expr4Set(ByVal value As System.String())
                Me.NameAge = value
            End Sub
            ''' <summary>
            ''' Write wrapper that replaces the NameAge array, bracketed by the sync calls.
            ''' </summary>
            Public Sub ValueType___Expr4Set(ByVal value As System.String())
                Me.GetValueTypeValues()
                Me.__Expr4Set(value)
                Me.SetValueTypeValues()
            End Sub
            ''' <summary>
            ''' Checks that the last four location references are FirstName, LastName and Age as
            ''' String and NameAge as String(), in that order. When validateLocationCount is True
            ''' the caller's offset is ignored and replaced by Count - 4; when False, the caller
            ''' must supply an offset that leaves four entries from it. Any mismatch returns False
            ''' before the base levels are consulted.
            ''' </summary>
            Public Shared Shadows Function Validate(ByVal locationReferences As IList(Of LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
                ' A list with fewer than four references cannot hold all four variables, so it is
                ' rejected before any indexing.
                If validateLocationCount AndAlso locationReferences.Count < 4 Then
                    Return False
                End If
                If validateLocationCount Then
                    ' Worked example: with seven references the check starts at index 3 and covers
                    ' indexes 3 through 6.
                    offset = locationReferences.Count - 4
                End If
                ' This shared value is what the constructors later subtract from the location
                ' count.
                ArrayVariables_Expressions_TypedDataContext2.expectedLocationsCount = 4
                ' Both the name and the exact Type must match; a correct name with another type
                ' still fails.
                If locationReferences(offset + 0).Name <> "FirstName" OrElse locationReferences(offset + 0).Type IsNot GetType(System.String) Then
                    Return False
                End If
                If locationReferences(offset + 1).Name <> "LastName" OrElse locationReferences(offset + 1).Type IsNot GetType(System.String) Then
                    Return False
                End If
                If locationReferences(offset + 2).Name <> "Age" OrElse locationReferences(offset + 2).Type IsNot GetType(System.String) Then
                    Return False
                End If
                ' NameAge must be declared exactly as String(), the type the NameAge property
                ' casts to.
                If locationReferences(offset + 3).Name <> "NameAge" OrElse locationReferences(offset + 3).Type IsNot GetType(System.String()) Then
                    Return False
                End If
                ' Hands the now-fixed offset down with count checking off, so the base levels only
                ' record their own expected counts.
                Return ArrayVariables_Expressions_TypedDataContext1.Validate(locationReferences, False, offset)
            End Function
        End Class


        ''' <summary>
        ''' Read-only typed context for ids 3 and 5. It reads the same four trailing variables at
        ''' the same positions as the read/write context but exposes getters only, and it keeps its
        ''' own shared expected count and offset.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("UiPath.Workflow", "6.0.0.0"), _
         Browsable(False), _
         EditorBrowsable(EditorBrowsableState.Never)> _
        Private Class ArrayVariables_Expressions_TypedDataContext2_ForReadOnly
            Inherits ArrayVariables_Expressions_TypedDataContext1_ForReadOnly
            ''' <summary>
            ''' Set to 4 by this class's Validate and read by its constructors.
            ''' </summary>
            Private Shared expectedLocationsCount As Integer
            Private locationsOffset As Integer
            Public Sub New(ByVal locations As IList(Of LocationReference), ByVal activityContext As ActivityContext, ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, activityContext, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locations As IList(Of Location), ByVal computelocationsOffset As Boolean)
                MyBase.New(locations, False)
                If computelocationsOffset Then
                    Me.SetLocationsOffset(locations.Count - ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.expectedLocationsCount)
                End If
            End Sub
            Public Sub New(ByVal locationReferences As IList(Of LocationReference))
                MyBase.New(locationReferences)
            End Sub
            ''' <summary>
            ''' Same index and offset rule as the read/write FirstName, but there is no setter.
            ''' </summary>
            Protected ReadOnly Property FirstName As System.String
                Get
                    Return CType(Me.GetVariableValue(0 + locationsOffset), System.String)
                End Get
            End Property
            Protected ReadOnly Property LastName As System.String
                Get
                    Return CType(Me.GetVariableValue(1 + locationsOffset), System.String)
                End Get
            End Property
            Protected ReadOnly Property Age As System.String
                Get
                    Return CType(Me.GetVariableValue(2 + locationsOffset), System.String)
                End Get
            End Property
            ''' <summary>
            ''' Position 3; returns the stored array that expression 5 indexes into.
            ''' </summary>
            Protected ReadOnly Property NameAge As System.String()
                Get
                    Return CType(Me.GetVariableValue(3 + locationsOffset), System.String())
                End Get
            End Property
            ''' <summary>
            ''' Shadows the base helper with identical behavior; InvokeExpression uses it to fetch
            ''' the shared two-slot cache.
            ''' </summary>
            Friend Shared Shadows Function GetCompiledDataContextCacheHelper(ByVal dataContextActivities As Object, ByVal activityContext As ActivityContext, ByVal compiledRoot As Activity, ByVal forImplementation As Boolean, ByVal compiledDataContextCount As Integer) As CompiledDataContext()
                Return CompiledDataContext.GetCompiledDataContextCache(dataContextActivities, activityContext, compiledRoot, forImplementation, compiledDataContextCount)
            End Function
            ''' <summary>
            ''' Keeps this level's offset field, which its properties read, equal to the base
            ''' levels.
            ''' </summary>
            Public Overridable Shadows Sub SetLocationsOffset(ByVal locationsOffsetValue As Integer)
                Me.locationsOffset = locationsOffsetValue
                MyBase.SetLocationsOffset(locationsOffset)
            End Sub
            ''' <summary>
            ''' Builds a lambda that creates a new String array holding the FirstName, LastName and
            ''' Age getters in that order, each getter found by reflection as a non-public instance
            ''' method.
            ''' </summary>
            Friend Function __Expr3GetTree() As System.Linq.Expressions.Expression
                Dim expressionTree As Expression(Of System.Func(Of String())) = System.Linq.Expressions.Expression.Lambda(Of System.Func(Of String()))(System.Linq.Expressions.Expression.NewArrayInit(GetType(System.String), New System.Linq.Expressions.Expression() {System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly)), GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).GetMethod("get_FirstName", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly)), GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).GetMethod("get_LastName", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly)), GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).GetMethod("get_Age", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing))}), New ParameterExpression(-1) {})
                Return MyBase.RewriteExpressionTree(expressionTree)
            End Function
            ''' <summary>
            ''' Each call returns a new array, so callers never share or change the variables
            ''' through it.
            ''' </summary>
            <DebuggerHidden()> _
            Public Function __Expr3Get() As System.String()
                ' Example: FirstName "Ann", LastName "Lee" and Age "30" give {"Ann", "Lee", "30"}.
                Return New System.String() {Me.FirstName, Me.LastName, Me.Age}
            End Function
            ''' <summary>
            ''' Read wrapper that runs the base value-type read step before building the array.
            ''' </summary>
            Public Function ValueType___Expr3Get() As System.String()
                Me.GetValueTypeValues()
                Return Me.__Expr3Get
            End Function
            ''' <summary>
            ''' Builds a call to String.Concat(String()) over six items: NameAge(0), a space,
            ''' NameAge(1), a space, NameAge(2) and a space, matching what __Expr5Get computes.
            ''' </summary>
            Friend Function __Expr5GetTree() As System.Linq.Expressions.Expression
                Dim expressionTree As Expression(Of System.Func(Of String)) = System.Linq.Expressions.Expression.Lambda(Of System.Func(Of String))(System.Linq.Expressions.Expression.[Call](Nothing, GetType(System.String).GetMethod("Concat", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static, Nothing, New System.Type() {GetType(System.String())}, Nothing), New System.Linq.Expressions.Expression() {System.Linq.Expressions.Expression.NewArrayInit(GetType(System.String), New System.Linq.Expressions.Expression() {System.Linq.Expressions.Expression.ArrayIndex(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly)), GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).GetMethod("get_NameAge", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), System.Linq.Expressions.Expression.Constant(0, GetType(System.Int32))), System.Linq.Expressions.Expression.Constant(" ", GetType(System.String)), System.Linq.Expressions.Expression.ArrayIndex(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly)), GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).GetMethod("get_NameAge", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), System.Linq.Expressions.Expression.Constant(1, GetType(System.Int32))), System.Linq.Expressions.Expression.Constant(" ", GetType(System.String)), System.Linq.Expressions.Expression.ArrayIndex(System.Linq.Expressions.Expression.[Property](System.Linq.Expressions.Expression.Constant(Me, GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly)), GetType(ArrayVariables_Expressions_TypedDataContext2_ForReadOnly).GetMethod("get_NameAge", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, New System.Type() { }, Nothing)), System.Linq.Expressions.Expression.Constant(2, GetType(System.Int32))), System.Linq.Expressions.Expression.Constant(" ", GetType(System.String))})}), New ParameterExpression(-1) {})
                Return MyBase.RewriteExpressionTree(expressionTree)
            End Function
            ''' <summary>
            ''' Reads NameAge three times, once for each index.
            ''' </summary>
            <DebuggerHidden()> _
            Public Function __Expr5Get() As System.String
                ' Example: NameAge {"Ann", "Lee", "30"} gives "Ann Lee 30 " with a trailing space.
                ' An array with fewer than three items throws IndexOutOfRangeException, and a
                ' Nothing array throws NullReferenceException, while a Nothing element is joined
                ' as an empty string.
                Return Me.NameAge(0) & " " & Me.NameAge(1) & " " & Me.NameAge(2) & " "
            End Function
            ''' <summary>
            ''' Read wrapper for the joined string, with the same sync step first.
            ''' </summary>
            Public Function ValueType___Expr5Get() As System.String
                Me.GetValueTypeValues()
                Return Me.__Expr5Get
            End Function
            ''' <summary>
            ''' Same name, type and order checks as the read/write Validate, but it records the
            ''' expected count in this class's own shared field.
            ''' </summary>
            Public Shared Shadows Function Validate(ByVal locationReferences As IList(Of LocationReference), ByVal validateLocationCount As Boolean, ByVal offset As Integer) As Boolean
                If validateLocationCount AndAlso locationReferences.Count < 4 Then
                    Return False
                End If
                If validateLocationCount Then
                    ' Worked example: four references give offset 0, so the checks cover indexes 0
                    ' through 3.
                    offset = locationReferences.Count - 4
                End If
                ' Without this, the read-only constructors would subtract 0 and point the
                ' properties past the end of the locations.
                ArrayVariables_Expressions_TypedDataContext2_ForReadOnly.expectedLocationsCount = 4
                If locationReferences(offset + 0).Name <> "FirstName" OrElse locationReferences(offset + 0).Type IsNot GetType(System.String) Then
                    Return False
                End If
                If locationReferences(offset + 1).Name <> "LastName" OrElse locationReferences(offset + 1).Type IsNot GetType(System.String) Then
                    Return False
                End If
                If locationReferences(offset + 2).Name <> "Age" OrElse locationReferences(offset + 2).Type IsNot GetType(System.String) Then
                    Return False
                End If
                If locationReferences(offset + 3).Name <> "NameAge" OrElse locationReferences(offset + 3).Type IsNot GetType(System.String()) Then
                    Return False
                End If
                ' Continues down the read-only chain with the offset already fixed and count
                ' checking off.
                Return ArrayVariables_Expressions_TypedDataContext1_ForReadOnly.Validate(locationReferences, False, offset)
            End Function
        End Class

    End Class
