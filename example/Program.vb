''' <summary>
''' Does the host's part for the workflow on the plain stand-in runtime in stubs/: declares its four
''' variables, then runs its expressions in the workflow's order. Usage: Example FirstName LastName Age
''' </summary>
Module Program
    Private ReadOnly root As ICompiledExpressionRoot = New ArrayVariables_Expressions(New System.Activities.Activity())
    Private ReadOnly context As New System.Activities.ActivityContext()
    Private ReadOnly references As LocationReference() = {
        New LocationReference("FirstName", GetType(String)),
        New LocationReference("LastName", GetType(String)),
        New LocationReference("Age", GetType(String)),
        New LocationReference("NameAge", GetType(String()))}

    Sub Main(ByVal args As String())
        Run(GetType(String), "FirstName", True).Value = args(0)
        Run(GetType(String), "LastName", True).Value = args(1)
        Run(GetType(String), "Age", True).Value = args(2)
        Run(GetType(String()), "NameAge", True).Value = Run(GetType(String()), "{FirstName,LastName,Age}", False)
        Console.WriteLine(Run(GetType(String), "NameAge(0) + "" "" + NameAge(1) + "" "" +NameAge(2) + "" """, False))
    End Sub

    ''' <summary>
    ''' Asks the root for the expression's id, as the runtime does, then invokes it in the context:
    ''' a reference gives its location, a value gives the value.
    ''' </summary>
    Private Function Run(ByVal type As Type, ByVal expressionText As String, ByVal isReference As Boolean) As Object
        Dim expressionId As Integer
        root.CanExecuteExpression(type, expressionText, isReference, references, expressionId)
        Return root.InvokeExpression(expressionId, references, context)
    End Function
End Module
