' Stand-in for the LightSwitch runtime (namespaces Microsoft.LightSwitch.*), which can't be had:
' the types and members that the application's generated code calls, doing their work in memory.

Namespace Microsoft.LightSwitch

    Public Interface IApplication(Of TDataWorkspace)
        Function CreateDataWorkspace() As TDataWorkspace
    End Interface

    ''' <summary>
    ''' The result of a query, enumerated by the host.
    ''' </summary>
    Public Interface IDataServiceQueryable(Of T)
        Inherits IEnumerable(Of T)
    End Interface

    Public Interface IDataService
        ReadOnly Property Details As IDataServiceDetails
    End Interface

    Public Interface IDataServiceDetails
        ReadOnly Property DataWorkspace As Object
    End Interface

    ''' <summary>
    ''' Collects the errors that the rules of one property of one entity find.
    ''' </summary>
    Public NotInheritable Class EntityValidationResultsBuilder
        Private ReadOnly propertyPath As String
        Private ReadOnly errors As List(Of String)

        Friend Sub New(propertyPath As String, errors As List(Of String))
            Me.propertyPath = propertyPath
            Me.errors = errors
        End Sub

        Public Sub AddPropertyError(message As String)
            errors.Add(propertyPath & ": " & message)
        End Sub
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Internal

    ''' <summary>
    ''' The object that holds an entity's values; the application implements one for each entity.
    ''' </summary>
    Public Interface IEntityImplementation
    End Interface

End Namespace
