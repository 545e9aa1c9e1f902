''' <summary>
''' Runs the compiled expression root as the runtime does: each expression's id is asked of
''' CanExecuteExpression before it is invoked.
''' </summary>
Public Class ArrayVariablesExpressionsTests
    ''' <summary>
    ''' The same text, spacing included, as Program.vb passes for the output line, so both ask for
    ''' the same id.
    ''' </summary>
    Private Const LineText As String = "NameAge(0) + "" "" + NameAge(1) + "" "" +NameAge(2) + "" """

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so every test gets its own root.
    ''' </summary>
    Private ReadOnly root As ICompiledExpressionRoot = New ArrayVariables_Expressions(New System.Activities.Activity())
    ' Two locations of an enclosing scope come before the workflow's four variables.
    Private ReadOnly references As LocationReference() = DeclareVariables(GetType(String))

    ''' <summary>
    ''' Age's type is a parameter so that a test can declare it as Integer and check that the root
    ''' then refuses the string Age expression.
    ''' </summary>
    Private Shared Function DeclareVariables(ByVal ageType As Type) As LocationReference()
        Return {New LocationReference("Count", GetType(Integer)), New LocationReference("Other", GetType(Object)),
                New LocationReference("FirstName", GetType(String)), New LocationReference("LastName", GetType(String)),
                New LocationReference("Age", ageType), New LocationReference("NameAge", GetType(String()))}
    End Function

    Private Function IdOf(ByVal type As Type, ByVal expressionText As String, ByVal isReference As Boolean, Optional ByVal locations As LocationReference() = Nothing) As Integer
        ' The id starts at 99 rather than a negative number, so the check below fails if the root
        ' returns False without setting the id.
        Dim expressionId As Integer = 99
        ' The returned flag and the id must agree: True goes with an id of 0 or more, False with a
        ' negative id.
        Dim found As Boolean = root.CanExecuteExpression(type, expressionText, isReference, If(locations, references), expressionId)
        Assert.Equal(found, expressionId >= 0)
        Return expressionId
    End Function

    ''' <summary>
    ''' This helper always resolves and invokes against the shared six references.
    ''' </summary>
    Private Function Run(ByVal type As Type, ByVal expressionText As String, ByVal isReference As Boolean, ByVal context As System.Activities.ActivityContext) As Object
        Return root.InvokeExpression(IdOf(type, expressionText, isReference), references, context)
    End Function

    <Fact>
    Public Sub ResolvesEachExpressionToItsId()
        ' Program.vb makes its calls in this order, and the ids run 0 to 5 in the same order.
        Assert.Equal({0, 1, 2, 3, 4, 5}, {IdOf(GetType(String), "FirstName", True), IdOf(GetType(String), "LastName", True),
                                          IdOf(GetType(String), "Age", True), IdOf(GetType(String()), "{FirstName,LastName,Age}", False),
                                          IdOf(GetType(String()), "NameAge", True), IdOf(GetType(String), LineText, False)})
    End Sub

    <Fact>
    Public Sub RefusesWhatItHasNoCompiledFormFor()
        ' FirstName has an id only as a reference; asked for as a value, it gets -1.
        Assert.Equal(-1, IdOf(GetType(String), "FirstName", False))
        Assert.Equal(-1, IdOf(GetType(String), "Age", True, DeclareVariables(GetType(Integer))))
        ' Skip(3) drops Count, Other and FirstName, which leaves LastName, Age and NameAge.
        Assert.Equal(-1, IdOf(GetType(String), "FirstName", True, references.Skip(3).ToArray()))
    End Sub

    <Fact>
    Public Sub RunsTheWorkflowInAnActivityContext()
        ' The same context is used for every call, so values written through the reference
        ' expressions are the ones the later value expressions read.
        Dim context As New System.Activities.ActivityContext()
        Run(GetType(String), "FirstName", True, context).Value = "Ann"
        Run(GetType(String), "LastName", True, context).Value = "Lee"
        Run(GetType(String), "Age", True, context).Value = "30"
        Dim nameAge As String() = Run(GetType(String()), "{FirstName,LastName,Age}", False, context)
        Assert.Equal({"Ann", "Lee", "30"}, nameAge)
        Run(GetType(String()), "NameAge", True, context).Value = nameAge
        ' The trailing space comes from the final "" "" in LineText.
        Assert.Equal(Of Object)("Ann Lee 30 ", Run(GetType(String), LineText, False, context))
    End Sub

    <Fact>
    Public Sub RunsOnRuntimeLocations()
        Dim firstName As New Location(Of String) With {.Value = "Ann"}
        ' The list follows the same order as references: Count, Other, FirstName, LastName, Age,
        ' NameAge.
        Dim locations As New List(Of Location) From {
            New Location(Of Integer), New Location(Of Object), firstName, New Location(Of String) With {.Value = "Lee"},
            New Location(Of String) With {.Value = "30"}, New Location(Of String()) With {.Value = {"Ann", "Lee", "30"}}}
        Assert.Equal(Of Object)("Ann Lee 30 ", root.InvokeExpression(IdOf(GetType(String), LineText, False), locations))
        ' The write goes through the returned location and reaches firstName.
        root.InvokeExpression(IdOf(GetType(String), "FirstName", True), locations).Value = "Bo"
        Assert.Equal("Bo", firstName.Value)
    End Sub

    <Fact>
    Public Sub BuildsExpressionTrees()
        ' The concatenation becomes one String.Concat(String()) call that returns String.
        Dim line = Assert.IsAssignableFrom(Of LambdaExpression)(root.GetExpressionTreeForExpression(IdOf(GetType(String), LineText, False), references))
        Assert.Equal(GetType(String), line.ReturnType)
        Dim concat = Assert.IsAssignableFrom(Of MethodCallExpression)(line.Body)
        Assert.Equal(GetType(String).GetMethod("Concat", {GetType(String())}), concat.Method)
        Dim nameAge = Assert.IsAssignableFrom(Of LambdaExpression)(root.GetExpressionTreeForExpression(IdOf(GetType(String()), "{FirstName,LastName,Age}", False), references))
        Dim newArray = Assert.IsAssignableFrom(Of NewArrayExpression)(nameAge.Body)
        Assert.Equal(GetType(String()), newArray.Type)
        Assert.Equal(3, newArray.Expressions.Count)
    End Sub

    <Fact>
    Public Sub FailsOnItsErrorPaths()
        Assert.Throws(Of ArgumentNullException)(Function() New ArrayVariables_Expressions(Nothing))
        ' Id 6 is one past the last id, so each entry point returns Nothing for it.
        Assert.Null(root.InvokeExpression(6, references, New System.Activities.ActivityContext()))
        Assert.Null(root.InvokeExpression(6, New List(Of Location)))
        Assert.Null(root.GetExpressionTreeForExpression(6, references))
        Dim context As New System.Activities.ActivityContext()
        Run(GetType(String()), "NameAge", True, context).Value = {"Ann", "Lee"}
        ' LineText reads NameAge(2), but the array set just above has only two elements.
        Assert.Throws(Of IndexOutOfRangeException)(Function() Run(GetType(String), LineText, False, context))
    End Sub
End Class
