' Stand-in for the LightSwitch runtime (namespaces Microsoft.LightSwitch.*), which can't be had:
' the details of entities and data services, through which every property is read and written.
Imports System.Runtime.CompilerServices
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Internal

Namespace Microsoft.LightSwitch.Details.Framework.Base

    ''' <summary>
    ''' Data is ByRef so the callback can read and replace the field in the details object itself
    ''' rather than a copy.
    ''' </summary>
    Public Delegate Sub DetailsCallback(Of TDetails, TData)(details As TDetails, ByRef data As TData, state As Object)

    ''' <summary>
    ''' Hands the callback a details object's own data field of one property.
    ''' </summary>
    Public Delegate Sub DetailsStub(Of TDetails, TData)(callback As DetailsCallback(Of TDetails, TData), details As TDetails, state As Object)

    ''' <summary>
    ''' The type-wide description of one property or method, named as in the application.
    ''' </summary>
    Public MustInherit Class DetailsEntry
        Protected Sub New(name As String)
            Me.Name = name
        End Sub

        ''' <summary>
        ''' Used for the read-only error text in SetValue and as the second half of validation keys
        ''' such as BookReview.Id.
        ''' </summary>
        Public ReadOnly Property Name As String

        ''' <summary>
        ''' The object that a property or method set gives for this entry.
        ''' </summary>
        Friend MustOverride Function CreateItem(details As Object) As Object
    End Class

    ''' <summary>
    ''' Each entry adds itself to its entity type's shared PropertyEntries as soon as it is built;
    ''' nothing checks for duplicates and nothing removes entries.
    ''' </summary>
    Public MustInherit Class EntityPropertyEntry(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails))
        Inherits DetailsEntry

        Private ReadOnly validation As Action(Of TEntity, EntityValidationResultsBuilder)

        Protected Sub New(name As String, validation As Action(Of TEntity, EntityValidationResultsBuilder))
            MyBase.New(name)
            Me.validation = validation
            EntityDetails(Of TEntity, TDetails).PropertyEntries.Add(Me)
        End Sub

        Friend Sub Validate(entity As TEntity, errors As List(Of String))
            ' A Nothing validation is skipped; otherwise the builder is given a key such as
            ' Employee.Id and appends to the caller's errors list.
            validation?.Invoke(entity, New EntityValidationResultsBuilder(GetType(TEntity).Name & "." & Name, errors))
        End Sub
    End Class

    Public MustInherit Class DetailsItemSet
        ''' <summary>
        ''' Set by the property and method set constructors to the details object that made the set;
        ''' GetItem hands it to each entry.
        ''' </summary>
        Friend Owner As Object

        Protected Function GetItem(entry As DetailsEntry) As Object
            Return entry.CreateItem(Owner)
        End Function
    End Class

    Public MustInherit Class EntityPropertySet(Of TEntity, TDetails)
        Inherits DetailsItemSet
    End Class

    Public MustInherit Class DataServicePropertySet(Of TService, TDetails)
        Inherits DetailsItemSet
    End Class

    Public MustInherit Class DataServiceMethodSet(Of TService, TDetails)
        Inherits DetailsItemSet
    End Class

    ''' <summary>
    ''' An entity's details: its entity set and the implementation object that holds its values.
    ''' </summary>
    Public MustInherit Class EntityDetails(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails))
        ''' <summary>
        ''' Shared per closed generic type, so each entity type has its own list, in the order its
        ''' entries were built.
        ''' </summary>
        Friend Shared ReadOnly PropertyEntries As New List(Of EntityPropertyEntry(Of TEntity, TDetails))
        ' Maps each implementation object to the entity that it backs.
        Private Shared ReadOnly entities As New ConditionalWeakTable(Of IEntityImplementation, TEntity)

        Private entitySetValue As EntitySet(Of TEntity)
        ''' <summary>
        ''' The object holding this entity's values, set once in Initialize.
        ''' </summary>
        Friend Implementation As IEntityImplementation

        Public ReadOnly Property EntitySet As EntitySet(Of TEntity)
            Get
                Return entitySetValue
            End Get
        End Property

        Friend MustOverride Function CreateImplementation() As IEntityImplementation

        ''' <summary>
        ''' Gives the entity its details and implementation object, and adds it to its set.
        ''' </summary>
        Public Shared Sub Initialize(entity As TEntity)
            ' Needs a public parameterless constructor on TDetails.
            Dim details = Activator.CreateInstance(Of TDetails)()
            details.entitySetValue = entity.CreatedIn
            details.Implementation = details.CreateImplementation()
            ' ConditionalWeakTable holds its keys weakly, so the map does not keep implementation
            ' objects alive; each Initialize makes a fresh implementation, so Add never meets an
            ' existing key.
            entities.Add(details.Implementation, entity)
            entity.Details = details
            ' The set is joined only after the details are complete, and the ?. skips this step
            ' for entities made without a set.
            entity.CreatedIn?.Add(entity)
        End Sub

        Friend Shared Function EntityOf(implementation As IEntityImplementation) As TEntity
            Dim entity As TEntity = Nothing
            ' Gives Nothing for a Nothing implementation or for one that no entity was initialized
            ' with.
            If implementation IsNot Nothing Then entities.TryGetValue(implementation, entity)
            Return entity
        End Function

        Friend Shared Function Validate(entity As TEntity) As List(Of String)
            Dim errors As New List(Of String)
            ' Runs every registered entry's validation for this type, in registration order; an
            ' empty result means no messages were added.
            For Each entry In PropertyEntries
                entry.Validate(entity, errors)
            Next
            Return errors
        End Function

        Public Shared Function GetValue(Of TValue)(entity As TEntity, entry As EntityStorageProperty(Of TEntity, TDetails, TValue).Entry) As TValue
            Return entry.GetImplementationValue(entity.Details)
        End Function

        Public Shared Function GetValue(Of TValue)(entity As TEntity, entry As EntityComputedProperty(Of TEntity, TDetails, TValue).Entry) As TValue
            Return entry.ComputeValue(entity)
        End Function

        Public Shared Function GetValue(Of TValue)(entity As TEntity, entry As EntityCollectionProperty(Of TEntity, TDetails, TValue).Entry) As EntityCollection(Of TValue)
            Dim details = entity.Details
            ' Passes a function instead of a list, so the collection reads the referenced entities
            ' through the details captured here rather than from a list taken now.
            Return New EntityCollection(Of TValue)(Function() entry.GetReferencedEntities(details))
        End Function

        Public Shared Function GetQuery(Of TValue)(entity As TEntity, entry As EntityCollectionProperty(Of TEntity, TDetails, TValue).Entry) As IDataServiceQueryable(Of TValue)
            ' Returns the same EntityCollection as GetValue, typed as an IDataServiceQueryable.
            Return GetValue(entity, entry)
        End Function

        Public Shared Sub SetValue(Of TValue)(entity As TEntity, entry As EntityStorageProperty(Of TEntity, TDetails, TValue).Entry, value As TValue)
            ' The read-only check comes first, so a refused write leaves the value unchanged and
            ' fires no change callback; for Id, ComputeIsReadOnly is False, so the value is stored
            ' and OnValueChanged then runs.
            If entry.ComputeIsReadOnly(entity) Then
                Throw New InvalidOperationException(entry.Name & " is read-only.")
            End If
            entry.SetImplementationValue(entity.Details, value)
            entry.OnValueChanged(entity)
        End Sub

        ''' <summary>
        ''' The entity that the reference's implementation object backs.
        ''' </summary>
        Public Function GetImplementationValue(Of TValue As EntityObject(Of TValue, TValueDetails), TValueDetails As EntityDetails(Of TValue, TValueDetails))(entry As EntityReferenceProperty(Of TEntity, TDetails, TValue).Entry, data As EntityReferenceProperty(Of TEntity, TDetails, TValue).Data) As TValue
            ' CObj lets Me be cast to TDetails; details objects made by Initialize are TDetails
            ' instances, so the cast holds for them. The reference's implementation object is then
            ' mapped to its entity.
            Return EntityDetails(Of TValue, TValueDetails).EntityOf(entry.GetCoreImplementationValue(DirectCast(CObj(Me), TDetails)))
        End Function

        Public Function GetReferencedEntities(Of TValue As EntityObject(Of TValue, TValueDetails), TValueDetails As EntityDetails(Of TValue, TValueDetails))(entry As EntityCollectionProperty(Of TEntity, TDetails, TValue).Entry, data As EntityCollectionProperty(Of TEntity, TDetails, TValue).Data) As IEnumerable(Of TValue)
            ' ToList takes a snapshot; each implementation object becomes its entity, or Nothing
            ' if no entity was initialized with it.
            Return entry.GetEntityCollection(DirectCast(CObj(Me), TDetails)).Cast(Of IEntityImplementation)().Select(AddressOf EntityDetails(Of TValue, TValueDetails).EntityOf).ToList()
        End Function

        ''' <summary>
        ''' References are read from the implementation object on every access, so nothing cached
        ''' needs refreshing.
        ''' </summary>
        Public Sub RefreshNavigationProperty(Of TValue)(entry As EntityReferenceProperty(Of TEntity, TDetails, TValue).Entry, data As EntityReferenceProperty(Of TEntity, TDetails, TValue).Data)
        End Sub

        ''' <summary>
        ''' Registers the entity type's factory, its Created hook and its AllowSaveWithErrors rule.
        ''' </summary>
        Public NotInheritable Class Entry
            Public Sub New(createNew As Func(Of EntitySet(Of TEntity), TEntity), created As Action(Of TEntity), allowSaveWithErrors As Func(Of TEntity, Boolean))
                ' These are shared members of EntitySet(Of TEntity), so one registration serves
                ' every set of the type, and a later Entry would replace it.
                Global.Microsoft.LightSwitch.Framework.EntitySet(Of TEntity).CreateNew = createNew
                Global.Microsoft.LightSwitch.Framework.EntitySet(Of TEntity).Created = created
                Global.Microsoft.LightSwitch.Framework.EntitySet(Of TEntity).AllowSaveWithErrors = allowSaveWithErrors
                ' Validate here is the enclosing class's shared Validate, which runs the
                ' validation of all the type's property entries.
                Global.Microsoft.LightSwitch.Framework.EntitySet(Of TEntity).Validate = AddressOf Validate
            End Sub
        End Class
    End Class

    Public MustInherit Class EntityDetails(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails), TImplementation As IEntityImplementation, TPropertySet As {EntityPropertySet(Of TEntity, TDetails), New}, TCommandSet As New, TMethodSet As New)
        Inherits EntityDetails(Of TEntity, TDetails)

        ''' <summary>
        ''' Found once per entity type on the first CreateImplementation, then reused.
        ''' </summary>
        Private Shared implementationType As Type

        Protected Sub New()
            ' Owner lets GetItem pass this details object to each entry; the command and method
            ' sets get no Owner.
            Properties = New TPropertySet With {.Owner = Me}
            Commands = New TCommandSet()
            Methods = New TMethodSet()
        End Sub

        Public ReadOnly Property Properties As TPropertySet
        Public ReadOnly Property Commands As TCommandSet
        Public ReadOnly Property Methods As TMethodSet

        Public ReadOnly Property ImplementationEntity As TImplementation
            Get
                Return DirectCast(Implementation, TImplementation)
            End Get
        End Property

        ''' <summary>
        ''' Makes an object of the application's class that implements this entity's IImplementation.
        ''' </summary>
        Friend Overrides Function CreateImplementation() As IEntityImplementation
            If implementationType Is Nothing Then
                ' Searches only the interface's own assembly; Single throws if no class, or more
                ' than one, implements the interface.
                implementationType = GetType(TImplementation).Assembly.GetTypes().Single(Function(type) type.IsClass AndAlso GetType(TImplementation).IsAssignableFrom(type))
            End If
            Return DirectCast(Activator.CreateInstance(implementationType), IEntityImplementation)
        End Function

        Public Sub SetImplementationValue(Of TValue As EntityObject(Of TValue, TValueDetails), TValueDetails As EntityDetails(Of TValue, TValueDetails))(entry As EntityReferenceProperty(Of TEntity, TDetails, TValue).Entry, data As EntityReferenceProperty(Of TEntity, TDetails, TValue).Data, setImplementation As Action(Of TImplementation, IEntityImplementation), value As TValue)
            ' The reference stores the target's implementation object, not the entity; Nothing
            ' clears it, and reads map it back through EntityOf.
            setImplementation(ImplementationEntity, If(value Is Nothing, Nothing, value.Details.Implementation))
        End Sub
    End Class

    Public MustInherit Class DataServiceDetails(Of TService As ObjectWithDetails(Of TService, TDetails), TDetails As DataServiceDetails(Of TService, TDetails))
        Implements IDataServiceDetails

        Friend Service As TService
        ' One entity set for each entity type, made on first use.
        Friend ReadOnly Sets As New Dictionary(Of Type, IEntitySet)

        Public Property DataWorkspace As Object Implements IDataServiceDetails.DataWorkspace

        ''' <summary>
        ''' Each data service details object has its own dictionary, so workspaces do not share
        ''' sets, while repeated calls in one workspace return the same set.
        ''' </summary>
        Friend Function GetEntitySet(Of TEntity)() As EntitySet(Of TEntity)
            If Not Sets.ContainsKey(GetType(TEntity)) Then
                Sets.Add(GetType(TEntity), New EntitySet(Of TEntity)(DirectCast(CObj(Service), IDataService)))
            End If
            Return DirectCast(Sets(GetType(TEntity)), EntitySet(Of TEntity))
        End Function

        Public Shared Function GetValue(Of TEntity)(service As TService, entry As DataServiceEntitySetProperty(Of TService, TDetails, TEntity).Entry) As EntitySet(Of TEntity)
            ' Every entity set property resolves to the one lazily made set for its entity type.
            Return service.Details.GetEntitySet(Of TEntity)()
        End Function
    End Class

    Public MustInherit Class DataServiceDetails(Of TService As ObjectWithDetails(Of TService, TDetails), TDetails As DataServiceDetails(Of TService, TDetails), TPropertySet As {DataServicePropertySet(Of TService, TDetails), New}, TMethodSet As {DataServiceMethodSet(Of TService, TDetails), New})
        Inherits DataServiceDetails(Of TService, TDetails)

        Protected Sub New()
            ' Both sets get an Owner, so their items are made for this details object.
            Properties = New TPropertySet With {.Owner = Me}
            Methods = New TMethodSet With {.Owner = Me}
        End Sub

        Public ReadOnly Property Properties As TPropertySet
        Public ReadOnly Property Methods As TMethodSet
    End Class

    Public NotInheritable Class BusinessDetails(Of TEntity, TDetails)
        Public Shared Function TruncateDate(value As Date) As Date
            ' Drops the time of day; the Kind is kept.
            Return value.Date
        End Function

        Public Shared Function ClearDateTimeKind(value As Date) As Date
            ' Only the Kind changes; the ticks stay the same.
            Return Date.SpecifyKind(value, DateTimeKind.Unspecified)
        End Function

        Public Shared Function ClearDateTimeKind(value As Date?) As Date?
            ' Nothing passes through unchanged.
            Return If(value.HasValue, ClearDateTimeKind(value.Value), value)
        End Function
    End Class

End Namespace
