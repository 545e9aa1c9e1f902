' Plain stand-in for the workflow runtime (System.Activities), which no package registry serves.
' It holds only the members that the compiled expression root and its host call.
Namespace System.Activities

    ''' <summary>
    ''' An activity of the workflow. The stand-in's activities carry nothing.
    ''' </summary>
    Public Class Activity
    End Class

    ''' <summary>
    ''' A declared variable: its name and its type.
    ''' </summary>
    Public Class LocationReference
        Public Sub New(ByVal name As String, ByVal type As Type)
            Me.Name = name
            Me.Type = type
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As Type
    End Class

    ''' <summary>
    ''' The runtime value of a variable, read and written untyped.
    ''' </summary>
    Public MustInherit Class Location
        Public Property Value As Object
            Get
                Return Me.ValueCore
            End Get
            Set(ByVal value As Object)
                Me.ValueCore = value
            End Set
        End Property
        Protected MustOverride Property ValueCore As Object
    End Class

    ''' <summary>
    ''' The runtime value of a variable of type T.
    ''' </summary>
    Public Class Location(Of T)
        Inherits Location
        Private storedValue As T
        Public Overridable Shadows Property Value As T
            Get
                Return Me.storedValue
            End Get
            Set(ByVal value As T)
                Me.storedValue = value
            End Set
        End Property
        Protected Overrides Property ValueCore As Object
            Get
                Return Me.Value
            End Get
            Set(ByVal value As Object)
                Me.Value = CType(value, T)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A running activity's environment: the runtime Location of each variable, made on first use,
    ''' and the compiled data contexts cached for it.
    ''' </summary>
    Public Class ActivityContext
        Private ReadOnly locations As New Dictionary(Of LocationReference, Location)
        Friend compiledDataContexts As XamlIntegration.CompiledDataContext()

        Friend Function GetLocation(ByVal locationReference As LocationReference) As Location
            Dim found As Location = Nothing
            If Not Me.locations.TryGetValue(locationReference, found) Then
                found = CType(Activator.CreateInstance(GetType(Location(Of )).MakeGenericType(locationReference.Type)), Location)
                Me.locations.Add(locationReference, found)
            End If
            Return found
        End Function
    End Class

End Namespace
