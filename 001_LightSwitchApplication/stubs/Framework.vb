' Stand-in for the LightSwitch runtime (namespaces Microsoft.LightSwitch.*), which can't be had:
' entity sets, entity collections and the base classes of entities and data services.
Imports System.Runtime.CompilerServices
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Framework.Base

Namespace Microsoft.LightSwitch.Framework

    Friend Interface IEntitySet
        Function SaveErrors() As IEnumerable(Of String)
        Sub AcceptNewEntities()
    End Interface

    ''' <summary>
    ''' The entities of one type that a data service holds, with those added since the last save.
    ''' </summary>
    Public NotInheritable Class EntitySet(Of TEntity)
        Inherits ObjectWithDetails(Of EntitySet(Of TEntity), EntitySetDetails(Of TEntity))
        Implements IEnumerable(Of TEntity), IEntitySet

        ' Registered by the entity type's details entry.
        Friend Shared CreateNew As Func(Of EntitySet(Of TEntity), TEntity)
        Friend Shared Created As Action(Of TEntity)
        Friend Shared Validate As Func(Of TEntity, List(Of String))
        Friend Shared AllowSaveWithErrors As Func(Of TEntity, Boolean)

        Private ReadOnly entities As New List(Of TEntity)
        Private ReadOnly added As New List(Of TEntity)

        Friend Sub New(dataService As IDataService)
            Details = New EntitySetDetails(Of TEntity)(dataService)
        End Sub

        Public Function AddNew() As TEntity
            ' The entity's details class registers the factory when its shared constructor runs.
            RuntimeHelpers.RunClassConstructor(GetType(TEntity).BaseType.GetGenericArguments()(1).TypeHandle)
            Dim entity = CreateNew(Me)
            Created(entity)
            Return entity
        End Function

        Friend Sub Add(entity As TEntity)
            entities.Add(entity)
            added.Add(entity)
        End Sub

        Private Function SaveErrors() As IEnumerable(Of String) Implements IEntitySet.SaveErrors
            Return entities.Where(Function(entity) Not AllowSaveWithErrors(entity)).SelectMany(Validate)
        End Function

        ''' <summary>
        ''' Gives each entity added since the last save the next Id of this set.
        ''' </summary>
        Private Sub AcceptNewEntities() Implements IEntitySet.AcceptNewEntities
            Dim lastId As Integer = entities.Except(added).Select(Function(entity) CInt(CObj(entity).Id)).DefaultIfEmpty().Max()
            For Each entity As Object In added
                lastId += 1
                entity.Id = lastId
            Next
            added.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of TEntity) Implements IEnumerable(Of TEntity).GetEnumerator
            Return entities.GetEnumerator()
        End Function

        Private Function GetUntypedEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A live view of related entities or of a query's results, read anew on each enumeration.
    ''' </summary>
    Public NotInheritable Class EntityCollection(Of T)
        Implements IDataServiceQueryable(Of T)

        Private ReadOnly source As Func(Of IEnumerable(Of T))

        Friend Sub New(source As Func(Of IEnumerable(Of T)))
            Me.source = source
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return source().GetEnumerator()
        End Function

        Private Function GetUntypedEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Framework.Base

    Public Class ObjectWithDetails(Of TObject, TDetails)
        Private detailsValue As TDetails

        Public Property Details As TDetails
            Get
                Return detailsValue
            End Get
            Friend Set(value As TDetails)
                detailsValue = value
            End Set
        End Property
    End Class

    Public MustInherit Class EntityObject(Of TEntity As EntityObject(Of TEntity, TDetails), TDetails As EntityDetails(Of TEntity, TDetails))
        Inherits ObjectWithDetails(Of TEntity, TDetails)

        ''' <summary>
        ''' The set that the entity joins when its details are initialized, or Nothing.
        ''' </summary>
        Friend ReadOnly CreatedIn As EntitySet(Of TEntity)

        Protected Sub New(entitySet As EntitySet(Of TEntity))
            CreatedIn = entitySet
        End Sub
    End Class

    ''' <summary>
    ''' A data service: its entity sets, its queries and the save of its changes.
    ''' </summary>
    Public MustInherit Class DataService(Of TService As ObjectWithDetails(Of TService, TDetails), TDetails As DataServiceDetails(Of TService, TDetails))
        Inherits ObjectWithDetails(Of TService, TDetails)
        Implements IDataService

        Protected Sub New()
            Details = Activator.CreateInstance(Of TDetails)()
            Details.Service = DirectCast(CObj(Me), TService)
        End Sub

        Private ReadOnly Property ServiceDetails As IDataServiceDetails Implements IDataService.Details
            Get
                Return Details
            End Get
        End Property

        ''' <summary>
        ''' Refuses the save, naming every error, while an entity has validation errors and its
        ''' AllowSaveWithErrors callback says False; otherwise gives the new entities their Ids.
        ''' </summary>
        Public Sub SaveChanges()
            Dim errors = Details.Sets.Values.SelectMany(Function(entitySet) entitySet.SaveErrors()).ToList()
            If errors.Count > 0 Then
                Throw New InvalidOperationException("The changes cannot be saved: " & String.Join(" ", errors))
            End If
            For Each entitySet In Details.Sets.Values
                entitySet.AcceptNewEntities()
            Next
        End Sub
    End Class

End Namespace
