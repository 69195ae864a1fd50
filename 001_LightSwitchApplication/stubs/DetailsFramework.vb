' Stand-in for the LightSwitch runtime (namespaces Microsoft.LightSwitch.*), which can't be had:
' the entries that describe each property and query, with the callbacks that do their work.
Imports System.Reflection
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Internal

Namespace Microsoft.LightSwitch.Details.Framework

    ''' <summary>
    ''' Carries only the data service that owns the set; EntitySet builds one in its constructor so
    ''' the set can reach that service later.
    ''' </summary>
    Public NotInheritable Class EntitySetDetails(Of TEntity)
        Friend Sub New(dataService As IDataService)
            Me.DataService = dataService
        End Sub

        ''' <summary>
        ''' Set once in the constructor and never changed, so a set always points at the same
        ''' service.
        ''' </summary>
        Public ReadOnly Property DataService As IDataService
    End Class

    Public Class EntityCommandSet(Of TEntity, TDetails)
    End Class

    Public Class EntityMethodSet(Of TEntity, TDetails)
    End Class

    ''' <summary>
    ''' A stored value, read and written through the implementation object.
    ''' </summary>
    Public Class EntityStorageProperty(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails), TValue)
        ''' <summary>
        ''' Describes a property whose value the details object holds, and keeps the five callbacks
        ''' that read it, write it, report read-only state and react to change; the reference
        ''' property's entry reuses all of them.
        ''' </summary>
        Public Class Entry
            Inherits EntityPropertyEntry(Of TEntity, TDetails)

            ''' <summary>
            ''' The callbacks are stored exactly as passed, with no check, so a Nothing callback
            ''' surfaces only when something calls it.
            ''' </summary>
            Friend ReadOnly ComputeIsReadOnly As Func(Of TEntity, Boolean)
            Friend ReadOnly GetImplementationValue As Func(Of TDetails, TValue)
            Friend ReadOnly SetImplementationValue As Action(Of TDetails, TValue)
            Friend ReadOnly OnValueChanged As Action(Of TEntity)

            ''' <summary>
            ''' Keeps no reference to stub; it passes the other six arguments in the same order to
            ''' the protected constructor.
            ''' </summary>
            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data), computeIsReadOnly As Func(Of TEntity, Boolean), validate As Action(Of TEntity, EntityValidationResultsBuilder), getImplementationValue As Func(Of TDetails, TValue), setImplementationValue As Action(Of TDetails, TValue), onValueChanged As Action(Of TEntity))
                Me.New(name, computeIsReadOnly, validate, getImplementationValue, setImplementationValue, onValueChanged)
            End Sub

            ''' <summary>
            ''' Shared with EntityReferenceProperty.Entry: name and validate go to the base entry
            ''' first, then the four storage callbacks are kept here.
            ''' </summary>
            Protected Sub New(name As String, computeIsReadOnly As Func(Of TEntity, Boolean), validate As Action(Of TEntity, EntityValidationResultsBuilder), getImplementationValue As Func(Of TDetails, TValue), setImplementationValue As Action(Of TDetails, TValue), onValueChanged As Action(Of TEntity))
                MyBase.New(name, validate)
                Me.ComputeIsReadOnly = computeIsReadOnly
                Me.GetImplementationValue = getImplementationValue
                Me.SetImplementationValue = setImplementationValue
                Me.OnValueChanged = onValueChanged
            End Sub

            ''' <summary>
            ''' Returns a new property object on every call, so no two details objects share one;
            ''' details plays no part in building it.
            ''' </summary>
            Friend Overrides Function CreateItem(details As Object) As Object
                Return New EntityStorageProperty(Of TEntity, TDetails, TValue)()
            End Function
        End Class

        ''' <summary>
        ''' Empty; it serves only as the second type argument of the DetailsStub that the
        ''' constructors take.
        ''' </summary>
        Public NotInheritable Class Data
        End Class
    End Class

    ''' <summary>
    ''' A reference to another entity, stored as that entity's implementation object.
    ''' </summary>
    Public Class EntityReferenceProperty(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails), TValue)
        ''' <summary>
        ''' Adds one callback to the storage entry that returns the referenced entity's
        ''' implementation object; the value itself still flows through the inherited get and set
        ''' callbacks.
        ''' </summary>
        Public NotInheritable Class Entry
            Inherits EntityStorageProperty(Of TEntity, TDetails, TValue).Entry

            ''' <summary>
            ''' Typed as IEntityImplementation rather than TValue, so it gives the implementation
            ''' object of the referenced entity, not the entity.
            ''' </summary>
            Friend ReadOnly GetCoreImplementationValue As Func(Of TDetails, IEntityImplementation)

            ''' <summary>
            ''' Of the arguments beyond the storage entry's own, only getCoreImplementationValue is
            ''' kept; stub and refresh are not stored.
            ''' </summary>
            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data), computeIsReadOnly As Func(Of TEntity, Boolean), validate As Action(Of TEntity, EntityValidationResultsBuilder), getCoreImplementationValue As Func(Of TDetails, IEntityImplementation), getImplementationValue As Func(Of TDetails, TValue), setImplementationValue As Action(Of TDetails, TValue), refresh As Action(Of TDetails), onValueChanged As Action(Of TEntity))
                MyBase.New(name, computeIsReadOnly, validate, getImplementationValue, setImplementationValue, onValueChanged)
                Me.GetCoreImplementationValue = getCoreImplementationValue
            End Sub

            ''' <summary>
            ''' Overrides the storage entry's factory, so the item built for a reference property is
            ''' an EntityReferenceProperty, not an EntityStorageProperty.
            ''' </summary>
            Friend Overrides Function CreateItem(details As Object) As Object
                Return New EntityReferenceProperty(Of TEntity, TDetails, TValue)()
            End Function
        End Class

        Public NotInheritable Class Data
        End Class
    End Class

    ''' <summary>
    ''' A value computed from the entity on every read.
    ''' </summary>
    Public Class EntityComputedProperty(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails), TValue)
        ''' <summary>
        ''' Has no get or set callbacks; the value comes only from ComputeValue.
        ''' </summary>
        Public NotInheritable Class Entry
            Inherits EntityPropertyEntry(Of TEntity, TDetails)

            ''' <summary>
            ''' Takes the entity, not its details, unlike the storage getters, so the computation
            ''' can use other properties of the entity.
            ''' </summary>
            Friend ReadOnly ComputeValue As Func(Of TEntity, TValue)

            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data), validate As Action(Of TEntity, EntityValidationResultsBuilder), computeValue As Func(Of TEntity, TValue))
                MyBase.New(name, validate)
                Me.ComputeValue = computeValue
            End Sub

            Friend Overrides Function CreateItem(details As Object) As Object
                Return New EntityComputedProperty(Of TEntity, TDetails, TValue)()
            End Function
        End Class

        Public NotInheritable Class Data
        End Class
    End Class

    ''' <summary>
    ''' The entities whose references point at this one, held by the implementation object.
    ''' </summary>
    Public Class EntityCollectionProperty(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails), TValue)
        ''' <summary>
        ''' Holds two views of the entities that point at this one: a typed sequence and an untyped
        ''' collection, both taken from the details object.
        ''' </summary>
        Public NotInheritable Class Entry
            Inherits EntityPropertyEntry(Of TEntity, TDetails)

            Friend ReadOnly GetReferencedEntities As Func(Of TDetails, IEnumerable(Of TValue))
            Friend ReadOnly GetEntityCollection As Func(Of TDetails, IEnumerable)

            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data), getReferencedEntities As Func(Of TDetails, IEnumerable(Of TValue)), getEntityCollection As Func(Of TDetails, IEnumerable))
                ' Passes Nothing as the validation callback, so a collection property brings no
                ' validation rule of its own.
                MyBase.New(name, Nothing)
                Me.GetReferencedEntities = getReferencedEntities
                Me.GetEntityCollection = getEntityCollection
            End Sub

            Friend Overrides Function CreateItem(details As Object) As Object
                Return New EntityCollectionProperty(Of TEntity, TDetails, TValue)()
            End Function
        End Class

        Public NotInheritable Class Data
        End Class
    End Class

    ''' <summary>
    ''' Names one entity set of a data service and keeps nothing else; its item is a new empty
    ''' property object.
    ''' </summary>
    Public Class DataServiceEntitySetProperty(Of TService As ObjectWithDetails(Of TService, TDetails), TDetails As DataServiceDetails(Of TService, TDetails), TEntity)
        Public NotInheritable Class Entry
            Inherits DetailsEntry

            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data))
                MyBase.New(name)
            End Sub

            Friend Overrides Function CreateItem(details As Object) As Object
                Return New DataServiceEntitySetProperty(Of TService, TDetails, TEntity)()
            End Function
        End Class

        Public NotInheritable Class Data
        End Class
    End Class

    ''' <summary>
    ''' Defers a query until Execute is called; the function runs anew on each call, so results
    ''' reflect the data at that moment.
    ''' </summary>
    Public NotInheritable Class MethodInvocation(Of TResult)
        Private ReadOnly run As Func(Of TResult)

        Friend Sub New(run As Func(Of TResult))
            Me.run = run
        End Sub

        ''' <summary>
        ''' Nothing is cached: calling Execute twice, with an entity added in between, can give
        ''' different results.
        ''' </summary>
        Public Function Execute() As TResult
            Return run()
        End Function
    End Class

    ''' <summary>
    ''' The query named SetName_Single or SetName_SingleOrDefault: the entity of its set with the
    ''' given Id, a Nothing Id disabling the filter.
    ''' </summary>
    Public NotInheritable Class CreateScalarQueryMethod(Of TService As ObjectWithDetails(Of TService, TDetails), TDetails As DataServiceDetails(Of TService, TDetails), TEntity)
        ''' <summary>
        ''' The entry supplies the query name, whose suffix picks Single or SingleOrDefault when the
        ''' invocation runs.
        ''' </summary>
        Private ReadOnly queryEntry As Entry
        Private ReadOnly details As TDetails

        ''' <summary>
        ''' Private, so only the nested Entry's CreateItem can build one.
        ''' </summary>
        Private Sub New(entry As Entry, details As TDetails)
            queryEntry = entry
            Me.details = details
        End Sub

        ''' <summary>
        ''' Single throws where not exactly one entity matches; SingleOrDefault gives Nothing
        ''' where none does.
        ''' </summary>
        Public Function CreateInvocation(id As Integer?) As MethodInvocation(Of TEntity)
            ' Captures id, details and the entry; the set is read only when Execute runs the
            ' lambda.
            Return New MethodInvocation(Of TEntity)(
                Function()
                    ' The Id is read late-bound from each entity. With id = 2 over Ids 1 and 2 one
                    ' entity matches; with id Nothing every entity matches.
                    Dim matches = details.GetEntitySet(Of TEntity)().Where(Function(entity) id Is Nothing OrElse CObj(entity).Id = id.Value)
                    ' SingleOrDefault still throws when two or more match, and Single throws on
                    ' zero or on two or more. So with two entities and a Nothing id, both forms
                    ' throw; with Ids 1 and 2, id 3 gives Nothing or throws.
                    Return If(queryEntry.Name.EndsWith("_SingleOrDefault"), matches.SingleOrDefault(), matches.Single())
                End Function)
        End Function

        Public NotInheritable Class Entry
            Inherits DetailsEntry

            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data))
                MyBase.New(name)
            End Sub

            Friend Overrides Function CreateItem(details As Object) As Object
                ' DirectCast raises InvalidCastException if the details object is not a TDetails.
                Return New CreateScalarQueryMethod(Of TService, TDetails, TEntity)(Me, DirectCast(details, TDetails))
            End Function
        End Class

        Public NotInheritable Class Data
        End Class
    End Class

    ''' <summary>
    ''' A query over the entity set of its type, shaped by the data service's method named after
    ''' the query with _PreprocessQuery, such as SortedBooks_PreprocessQuery(ByRef query).
    ''' </summary>
    Public NotInheritable Class CreateQueryMethod(Of TService As ObjectWithDetails(Of TService, TDetails), TDetails As DataServiceDetails(Of TService, TDetails), TEntity)
        ''' <summary>
        ''' The entry's name finds the service method that shapes the query.
        ''' </summary>
        Private ReadOnly queryEntry As Entry
        Private ReadOnly details As TDetails

        Private Sub New(entry As Entry, details As TDetails)
            queryEntry = entry
            Me.details = details
        End Sub

        Public Function CreateInvocation() As MethodInvocation(Of IDataServiceQueryable(Of TEntity))
            Return New MethodInvocation(Of IDataServiceQueryable(Of TEntity))(
                Function()
                    ' The one-element array is handed to Invoke so that, when the preprocess
                    ' method takes its query ByRef, the query it assigns is written back into
                    ' arguments(0).
                    Dim arguments As Object() = {details.GetEntitySet(Of TEntity)().AsQueryable()}
                    ' The search includes non-public instance methods. It gives Nothing when no
                    ' method has that name, and it throws AmbiguousMatchException when overloads
                    ' share the name.
                    Dim preprocess = GetType(TService).GetMethod(queryEntry.Name & "_PreprocessQuery", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                    ' When no method is found the call is skipped, so the query stays the whole
                    ' set in the order the entities were added.
                    preprocess?.Invoke(details.Service, arguments)
                    ' The cast fails if the method assigned something that is not an IQueryable(Of
                    ' TEntity).
                    Dim query = DirectCast(arguments(0), IQueryable(Of TEntity))
                    ' The lambda returns the same query object each time, and EntityCollection
                    ' enumerates it anew, so later additions to the set appear in later
                    ' enumerations.
                    Return New EntityCollection(Of TEntity)(Function() query)
                End Function)
        End Function

        Public NotInheritable Class Entry
            Inherits DetailsEntry

            Public Sub New(name As String, stub As DetailsStub(Of TDetails, Data))
                MyBase.New(name)
            End Sub

            Friend Overrides Function CreateItem(details As Object) As Object
                ' Gives each details object its own query method bound to this entry's name; the
                ' cast fails for any other details type.
                Return New CreateQueryMethod(Of TService, TDetails, TEntity)(Me, DirectCast(details, TDetails))
            End Function
        End Class

        Public NotInheritable Class Data
        End Class
    End Class

End Namespace
