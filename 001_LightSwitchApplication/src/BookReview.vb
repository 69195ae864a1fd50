Imports System
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Internal

''' <summary>
''' A review of one Book; the book's BookReviews holds it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
Public NotInheritable Class BookReview
    Inherits EntityObject(Of BookReview, BookReview.DetailsClass)

    ''' <summary>
    ''' Passes no entity set; reviews made by an entity set come from the other constructor, by way
    ''' of __BookReview_CreateNew.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        Me.New(Nothing)
    End Sub

    <DebuggerNonUserCode()>
    Public Sub New(ByVal entitySet As EntitySet(Of BookReview))
        MyBase.New(entitySet)
        ' Runs after the base constructor because Initialize reads the entity's CreatedIn set; it
        ' builds a fresh DetailsClass and BookReviewImplementation, maps that implementation back
        ' to this entity and, when there is a set, adds the entity to it.
        DetailsClass.Initialize(Me)
    End Sub

    ''' <summary>
    ''' The value lives in the BookReviewImplementation; reads and writes go through the shared Id
    ''' entry, whose callbacks reach d.ImplementationEntity.Id. Since _Id_ComputeIsReadOnly always
    ''' answers False, SetValue never raises its read-only error here.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return DetailsClass.GetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.Id)
        End Get
        Set(ByVal value As Integer)
            DetailsClass.SetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.Id, value)
        End Set
    End Property

    ''' <summary>
    ''' The implementation object stores only the target's implementation object; the getter maps it
    ''' back to its Book entity, giving Nothing if unset, and the setter hands the Book's
    ''' implementation object to BookReviewImplementation, which moves the review between the old
    ''' and new books' review lists.
    ''' </summary>
    Public Property Book() As Book
        Get
            Return DetailsClass.GetValue(Of Book)(Me, DetailsClass.PropertySetProperties.Book)
        End Get
        Set(ByVal value As Book)
            DetailsClass.SetValue(Of Book)(Me, DetailsClass.PropertySetProperties.Book, value)
        End Set
    End Property

    <DebuggerNonUserCode()>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public NotInheritable Class DetailsClass
        Inherits EntityDetails(Of BookReview, BookReview.DetailsClass, BookReview.DetailsClass.IImplementation, BookReview.DetailsClass.PropertySet, EntityCommandSet(Of BookReview, BookReview.DetailsClass), EntityMethodSet(Of BookReview, BookReview.DetailsClass))

        ''' <summary>
        ''' Built once in the shared constructor; building it registers the factory, the Created
        ''' hook and the AllowSaveWithErrors rule on EntitySet(Of BookReview).
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private Shared ReadOnly __BookReviewEntry As EntityDetails(Of BookReview, DetailsClass).Entry
        ''' <summary>
        ''' Per-instance data slots that the stub methods pass by reference to a callback; nothing
        ''' in this class assigns them directly.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Id As EntityStorageProperty(Of BookReview, DetailsClass, Integer).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Book As EntityReferenceProperty(Of BookReview, DetailsClass, Book).Data

        Shared Sub New()
            ' Registering here means EntitySet(Of BookReview) has its factory and rules as soon as
            ' DetailsClass's type initializer has run.
            __BookReviewEntry = New EntityDetails(Of BookReview, DetailsClass).Entry(AddressOf __BookReview_CreateNew, AddressOf __BookReview_Created, AddressOf __BookReview_AllowSaveWithErrors)
            ' Reading one shared field of PropertySetProperties runs that class's initializer,
            ' which builds both the Id and the Book entries, not just Id.
            Dim c As EntityStorageProperty(Of BookReview, DetailsClass, Integer).Entry = PropertySetProperties.Id
        End Sub

        ''' <summary>
        ''' Registered as the set's CreateNew; the set is passed on to the constructor so that
        ''' Initialize can add the new review to it.
        ''' </summary>
        Private Shared Function __BookReview_CreateNew(ByVal es As EntitySet(Of BookReview)) As BookReview
            Return New BookReview(es)
        End Function

        Private Shared Sub __BookReview_Created(ByVal e As BookReview)
        End Sub

        ''' <summary>
        ''' Registered as the set's AllowSaveWithErrors rule; it answers False for every review.
        ''' </summary>
        Private Shared Function __BookReview_AllowSaveWithErrors(ByVal e As BookReview) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Initialize makes details objects with Activator.CreateInstance, which needs this public
        ''' parameterless constructor; the base constructor fills Properties, Commands and Methods.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Shadows ReadOnly Property Commands() As EntityCommandSet(Of BookReview, DetailsClass)
            Get
                Return MyBase.Commands
            End Get
        End Property

        Public Shadows ReadOnly Property Methods() As EntityMethodSet(Of BookReview, DetailsClass)
            Get
                Return MyBase.Methods
            End Get
        End Property

        ''' <summary>
        ''' Typed view of the base Properties; its items are made for this details object, which the
        ''' base constructor set as the property set's Owner.
        ''' </summary>
        Public Shadows ReadOnly Property Properties() As PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        <DebuggerNonUserCode()>
        Public NotInheritable Class PropertySet
            Inherits EntityPropertySet(Of BookReview, DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property Id() As EntityStorageProperty(Of BookReview, DetailsClass, Integer)
                Get
                    ' GetItem asks the Id entry for the item belonging to this set's owning
                    ' details object; TryCast gives Nothing rather than throwing if the item is of
                    ' another type.
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Id), EntityStorageProperty(Of BookReview, DetailsClass, Integer))
                End Get
            End Property

            Public ReadOnly Property Book() As EntityReferenceProperty(Of BookReview, DetailsClass, Global.LightSwitchApplication.Book)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Book), EntityReferenceProperty(Of BookReview, DetailsClass, Global.LightSwitchApplication.Book))
                End Get
            End Property
        End Class

        <DebuggerNonUserCode()>
        <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Friend Class PropertySetProperties

            ''' <summary>
            ''' Shared entries, one per property for the whole BookReview type, each bundling the
            ''' callbacks that the details base calls to read, write, validate and check read-only
            ''' state.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Id As EntityStorageProperty(Of BookReview, DetailsClass, Integer).Entry = New EntityStorageProperty(Of BookReview, DetailsClass, Integer).Entry("Id", AddressOf _Id_Stub, AddressOf _Id_ComputeIsReadOnly, AddressOf _Id_Validate, AddressOf _Id_GetImplementationValue, AddressOf _Id_SetImplementationValue, AddressOf _Id_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Book As EntityReferenceProperty(Of BookReview, DetailsClass, Global.LightSwitchApplication.Book).Entry = New EntityReferenceProperty(Of BookReview, DetailsClass, Global.LightSwitchApplication.Book).Entry("Book", AddressOf _Book_Stub, AddressOf _Book_ComputeIsReadOnly, AddressOf _Book_Validate, AddressOf _Book_GetCoreImplementationValue, AddressOf _Book_GetImplementationValue, AddressOf _Book_SetImplementationValue, AddressOf _Book_Refresh, AddressOf _Book_OnValueChanged)

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' The callback receives the details object's own _Id field by reference, so it can
            ''' change that field in place.
            ''' </summary>
            Private Shared Sub _Id_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of BookReview, DetailsClass, Integer).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Id, sf)
            End Sub

            Private Shared Function _Id_ComputeIsReadOnly(ByVal e As BookReview) As Boolean
                Return False
            End Function

            Private Shared Sub _Id_Validate(ByVal e As BookReview, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _Id_GetImplementationValue(ByVal d As DetailsClass) As Integer
                Return d.ImplementationEntity.Id
            End Function

            Private Shared Sub _Id_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Integer)
                d.ImplementationEntity.Id = v
            End Sub

            ''' <summary>
            ''' Called by SetValue after each store; with an empty body a change to Id sets off
            ''' nothing further.
            ''' </summary>
            Private Shared Sub _Id_OnValueChanged(ByVal e As BookReview)
            End Sub

            Private Shared Sub _Book_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityReferenceProperty(Of BookReview, DetailsClass, Global.LightSwitchApplication.Book).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Book, sf)
            End Sub

            Private Shared Function _Book_ComputeIsReadOnly(ByVal e As BookReview) As Boolean
                Return False
            End Function

            Private Shared Sub _Book_Validate(ByVal e As BookReview, ByVal r As EntityValidationResultsBuilder)
            End Sub

            ''' <summary>
            ''' Gives the raw implementation object of the referenced book, which is Nothing when no
            ''' book is set.
            ''' </summary>
            Private Shared Function _Book_GetCoreImplementationValue(ByVal d As DetailsClass) As IEntityImplementation
                Return d.ImplementationEntity.Book
            End Function

            Private Shared Function _Book_GetImplementationValue(ByVal d As DetailsClass) As Global.LightSwitchApplication.Book
                ' Book here is this class's shared Book entry, not the entity type; the base maps
                ' the implementation object from _Book_GetCoreImplementationValue to its Book
                ' entity.
                Return d.GetImplementationValue(Of Global.LightSwitchApplication.Book, Global.LightSwitchApplication.Book.DetailsClass)(Book, d._Book)
            End Function

            Private Shared Sub _Book_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Global.LightSwitchApplication.Book)
                ' The lambda is what finally writes the implementation's Book; the base passes it
                ' the new Book's implementation object, or Nothing when value is Nothing.
                d.SetImplementationValue(Of Global.LightSwitchApplication.Book, Global.LightSwitchApplication.Book.DetailsClass)(Book, d._Book, Sub(i As IImplementation, ev As IEntityImplementation) i.Book = ev, v)
            End Sub

            Private Shared Sub _Book_Refresh(ByVal d As DetailsClass)
                ' The base refresh does nothing, since each read goes back to the implementation
                ' object.
                d.RefreshNavigationProperty(Of Global.LightSwitchApplication.Book)(Book, d._Book)
            End Sub

            Private Shared Sub _Book_OnValueChanged(ByVal e As BookReview)
            End Sub
        End Class

        ''' <summary>
        ''' BookReviewImplementation is the one class that implements this; CreateImplementation
        ''' finds it by searching this interface's assembly and throws unless exactly one class
        ''' qualifies.
        ''' </summary>
        Public Interface IImplementation
            Inherits IEntityImplementation

            Property Id() As Integer
            Property Book() As IEntityImplementation
        End Interface
    End Class

End Class
