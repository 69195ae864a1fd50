' Defines a Book entity whose public properties keep no values of their own and send every read
' and write through the nested DetailsClass. DetailsClass holds one Data slot per property on each
' instance. The nested PropertySetProperties holds one shared Entry per property, pairing the
' property name with delegates for slot access, read-only checks, validation, change handling and
' access to the backing IImplementation object. The Author reference and the BookReviews
' collection use reference and collection entries that translate between backing objects and
' Author or BookReview entities.
Imports System
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Internal

''' <summary>
''' Book is sealed and tied to its own DetailsClass through the generic base, so all per-property
''' behaviour lives in DetailsClass rather than in subclasses or overrides.
''' </summary>
<System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
Public NotInheritable Class Book
    Inherits EntityObject(Of Book, Book.DetailsClass)

    ''' <summary>
    ''' The parameterless constructor forwards Nothing as the entity set, so a Book made this way
    ''' starts without an entity set passed in by this code.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>
    ''' Any constructor path ends here, so the base setup and the DetailsClass.Initialize call below
    ''' run for every Book instance.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New(ByVal entitySet As EntitySet(Of Book))
        MyBase.New(entitySet)
        ' Initialize runs after MyBase.New, so the details are attached to an object whose base
        ' part, including the entity set passed in, is already set up.
        DetailsClass.Initialize(Me)
    End Sub

    ''' <summary>
    ''' Returns the shared Application.Current instance, typed for this application's DataWorkspace;
    ''' it reads no state from this Book.
    ''' </summary>
    Private ReadOnly Property Application() As IApplication(Of DataWorkspace)
        Get
            Return LightSwitchApplication.Application.Current
        End Get
    End Property
    ''' <summary>
    ''' Walks from this entity's details to its entity set, that set's data service, and then that
    ''' service's workspace, so the result depends on which entity set the Book belongs to.
    ''' </summary>
    Private ReadOnly Property DataWorkspace() As DataWorkspace
        Get
            Return Details.EntitySet.Details.DataService.Details.DataWorkspace
        End Get
    End Property

    ''' <summary>
    ''' Like every scalar property below, the getter and setter pass this Book and the matching
    ''' shared Entry to DetailsClass.GetValue or SetValue, so the Entry decides where the value is
    ''' stored and which delegates run.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return DetailsClass.GetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.Id)
        End Get
        Set(ByVal value As Integer)
            DetailsClass.SetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.Id, value)
        End Set
    End Property

    Public Property Title() As String
        Get
            Return DetailsClass.GetValue(Of String)(Me, DetailsClass.PropertySetProperties.Title)
        End Get
        Set(ByVal value As String)
            DetailsClass.SetValue(Of String)(Me, DetailsClass.PropertySetProperties.Title, value)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return DetailsClass.GetValue(Of String)(Me, DetailsClass.PropertySetProperties.Description)
        End Get
        Set(ByVal value As String)
            DetailsClass.SetValue(Of String)(Me, DetailsClass.PropertySetProperties.Description, value)
        End Set
    End Property

    ''' <summary>
    ''' The byte array goes to SetValue as a reference with no copy made in this code, so a caller
    ''' that later changes the same array changes the bytes this property returns.
    ''' </summary>
    Public Property FrontCoverThumbnail() As Byte()
        Get
            Return DetailsClass.GetValue(Of Byte())(Me, DetailsClass.PropertySetProperties.FrontCoverThumbnail)
        End Get
        Set(ByVal value As Byte())
            DetailsClass.SetValue(Of Byte())(Me, DetailsClass.PropertySetProperties.FrontCoverThumbnail, value)
        End Set
    End Property

    ''' <summary>
    ''' A value set here reaches the backing object only through
    ''' _PublicationDate_SetImplementationValue, which passes it through TruncateDate first, so
    ''' reading it back can return something different from what was assigned.
    ''' </summary>
    Public Property PublicationDate() As DateTime
        Get
            Return DetailsClass.GetValue(Of DateTime)(Me, DetailsClass.PropertySetProperties.PublicationDate)
        End Get
        Set(ByVal value As DateTime)
            DetailsClass.SetValue(Of DateTime)(Me, DetailsClass.PropertySetProperties.PublicationDate, value)
        End Set
    End Property

    Public Property Price() As Decimal
        Get
            Return DetailsClass.GetValue(Of Decimal)(Me, DetailsClass.PropertySetProperties.Price)
        End Get
        Set(ByVal value As Decimal)
            DetailsClass.SetValue(Of Decimal)(Me, DetailsClass.PropertySetProperties.Price, value)
        End Set
    End Property

    ''' <summary>
    ''' Category is a Short, so any number assigned to it must already fit the range -32768 to
    ''' 32767; for example, 40000 fails in the caller's conversion before SetValue runs.
    ''' </summary>
    Public Property Category() As Short
        Get
            Return DetailsClass.GetValue(Of Short)(Me, DetailsClass.PropertySetProperties.Category)
        End Get
        Set(ByVal value As Short)
            DetailsClass.SetValue(Of Short)(Me, DetailsClass.PropertySetProperties.Category, value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the scalar properties, Author uses a reference Entry, whose delegates convert between
    ''' the Author entity and the backing IEntityImplementation held by IImplementation.Author.
    ''' </summary>
    Public Property Author() As Author
        Get
            Return DetailsClass.GetValue(Of Author)(Me, DetailsClass.PropertySetProperties.Author)
        End Get
        Set(ByVal value As Author)
            DetailsClass.SetValue(Of Author)(Me, DetailsClass.PropertySetProperties.Author, value)
        End Set
    End Property

    ''' <summary>
    ''' Read-only because the collection object itself is supplied by DetailsClass from the
    ''' BookReviews collection Entry; callers change its contents, not the reference.
    ''' </summary>
    Public ReadOnly Property BookReviews() As EntityCollection(Of BookReview)
        Get
            Return DetailsClass.GetValue(Of BookReview)(Me, DetailsClass.PropertySetProperties.BookReviews)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same BookReviews Entry as the property above but returns a queryable through
    ''' GetQuery, so callers can filter or shape the reviews instead of receiving the
    ''' EntityCollection.
    ''' </summary>
    Public ReadOnly Property BookReviewsQuery() As IDataServiceQueryable(Of BookReview)
        Get
            Return DetailsClass.GetQuery(Of BookReview)(Me, DetailsClass.PropertySetProperties.BookReviews)
        End Get
    End Property

    ''' <summary>
    ''' DetailsClass is the per-Book companion that owns the Data slots and exposes the typed
    ''' Commands, Methods and Properties views that the Book properties rely on.
    ''' </summary>
    <DebuggerNonUserCode()>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public NotInheritable Class DetailsClass
        Inherits EntityDetails(Of Book, Book.DetailsClass, Book.DetailsClass.IImplementation, Book.DetailsClass.PropertySet, EntityCommandSet(Of Book, Book.DetailsClass), EntityMethodSet(Of Book, Book.DetailsClass))

        ''' <summary>
        ''' One shared Entry describes how to create, finish creating and save-check Book instances;
        ''' the shared constructor fills it.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private Shared ReadOnly __BookEntry As EntityDetails(Of Book, DetailsClass).Entry
        ''' <summary>
        ''' Each Data field below is the per-instance slot for one property, and it is reached only
        ''' through the matching Stub delegate in PropertySetProperties.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Id As EntityStorageProperty(Of Book, DetailsClass, Integer).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Title As EntityStorageProperty(Of Book, DetailsClass, String).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Description As EntityStorageProperty(Of Book, DetailsClass, String).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _FrontCoverThumbnail As EntityStorageProperty(Of Book, DetailsClass, Byte()).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _PublicationDate As EntityStorageProperty(Of Book, DetailsClass, DateTime).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Price As EntityStorageProperty(Of Book, DetailsClass, Decimal).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Category As EntityStorageProperty(Of Book, DetailsClass, Short).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Author As EntityReferenceProperty(Of Book, DetailsClass, Author).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _BookReviews As EntityCollectionProperty(Of Book, DetailsClass, BookReview).Data

        ''' <summary>
        ''' Builds the shared Book entry from three delegates: one creates a Book for a given entity
        ''' set, one runs after creation, and one answers whether a Book may be saved with errors.
        ''' </summary>
        Shared Sub New()
            __BookEntry = New EntityDetails(Of Book, DetailsClass).Entry(AddressOf __Book_CreateNew, AddressOf __Book_Created, AddressOf __Book_AllowSaveWithErrors)
            ' Reading a shared field of PropertySetProperties makes that class's shared
            ' initializers run here, so every property Entry already exists by the time this type
            ' initializer finishes.
            Dim c As EntityStorageProperty(Of Book, DetailsClass, Integer).Entry = PropertySetProperties.Id
        End Sub

        ''' <summary>
        ''' Uses the constructor that takes the set, so each Book created through this entry goes
        ''' through DetailsClass.Initialize with the set supplied.
        ''' </summary>
        Private Shared Function __Book_CreateNew(ByVal es As EntitySet(Of Book)) As Book
            Return New Book(es)
        End Function

        ''' <summary>
        ''' The creation hook is empty, so a new Book gets no default values beyond what the
        ''' constructor and the property entries provide.
        ''' </summary>
        Private Shared Sub __Book_Created(ByVal e As Book)
        End Sub

        ''' <summary>
        ''' Returns False for every Book, whatever its current property values.
        ''' </summary>
        Private Shared Function __Book_AllowSaveWithErrors(ByVal e As Book) As Boolean
            Return False
        End Function

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each Shadows property returns the same base object but under its concrete type, so
        ''' callers get members such as the typed PropertySet without casting.
        ''' </summary>
        Public Shadows ReadOnly Property Commands() As EntityCommandSet(Of Book, DetailsClass)
            Get
                Return MyBase.Commands
            End Get
        End Property

        Public Shadows ReadOnly Property Methods() As EntityMethodSet(Of Book, DetailsClass)
            Get
                Return MyBase.Methods
            End Get
        End Property

        Public Shadows ReadOnly Property Properties() As PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        ''' <summary>
        ''' PropertySet gives typed access to the per-property objects the base set holds, looking
        ''' each one up by its shared Entry from PropertySetProperties.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        <DebuggerNonUserCode()>
        Public NotInheritable Class PropertySet
            Inherits EntityPropertySet(Of Book, DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property Id() As EntityStorageProperty(Of Book, DetailsClass, Integer)
                Get
                    ' TryCast returns Nothing instead of throwing if the stored item is not of the
                    ' expected property type; every accessor in this class follows the same
                    ' pattern.
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Id), EntityStorageProperty(Of Book, DetailsClass, Integer))
                End Get
            End Property

            Public ReadOnly Property Title() As EntityStorageProperty(Of Book, DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Title), EntityStorageProperty(Of Book, DetailsClass, String))
                End Get
            End Property

            Public ReadOnly Property Description() As EntityStorageProperty(Of Book, DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Description), EntityStorageProperty(Of Book, DetailsClass, String))
                End Get
            End Property

            Public ReadOnly Property FrontCoverThumbnail() As EntityStorageProperty(Of Book, DetailsClass, Byte())
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.FrontCoverThumbnail), EntityStorageProperty(Of Book, DetailsClass, Byte()))
                End Get
            End Property

            Public ReadOnly Property PublicationDate() As EntityStorageProperty(Of Book, DetailsClass, DateTime)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.PublicationDate), EntityStorageProperty(Of Book, DetailsClass, DateTime))
                End Get
            End Property

            Public ReadOnly Property Price() As EntityStorageProperty(Of Book, DetailsClass, Decimal)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Price), EntityStorageProperty(Of Book, DetailsClass, Decimal))
                End Get
            End Property

            Public ReadOnly Property Category() As EntityStorageProperty(Of Book, DetailsClass, Short)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Category), EntityStorageProperty(Of Book, DetailsClass, Short))
                End Get
            End Property

            Public ReadOnly Property Author() As EntityReferenceProperty(Of Book, DetailsClass, Global.LightSwitchApplication.Author)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Author), EntityReferenceProperty(Of Book, DetailsClass, Global.LightSwitchApplication.Author))
                End Get
            End Property

            Public ReadOnly Property BookReviews() As EntityCollectionProperty(Of Book, DetailsClass, BookReview)
                Get
                    Return TryCast(MyBase.GetItem(PropertySetProperties.BookReviews), EntityCollectionProperty(Of Book, DetailsClass, BookReview))
                End Get
            End Property
        End Class

        ''' <summary>
        ''' PropertySetProperties holds the shared Entry for each property together with the private
        ''' delegates those entries call, which are the only code here that touches the Data slots
        ''' and the backing object.
        ''' </summary>
        <DebuggerNonUserCode()>
        <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Friend Class PropertySetProperties

            ''' <summary>
            ''' Storage entries take, in this order, the property name, the slot stub, the read-only
            ''' test, the validator, the backing getter and setter, and the change hook; the
            ''' delegate names in each entry must match this order.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Id As EntityStorageProperty(Of Book, DetailsClass, Integer).Entry = New EntityStorageProperty(Of Book, DetailsClass, Integer).Entry("Id", AddressOf _Id_Stub, AddressOf _Id_ComputeIsReadOnly, AddressOf _Id_Validate, AddressOf _Id_GetImplementationValue, AddressOf _Id_SetImplementationValue, AddressOf _Id_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Title As EntityStorageProperty(Of Book, DetailsClass, String).Entry = New EntityStorageProperty(Of Book, DetailsClass, String).Entry("Title", AddressOf _Title_Stub, AddressOf _Title_ComputeIsReadOnly, AddressOf _Title_Validate, AddressOf _Title_GetImplementationValue, AddressOf _Title_SetImplementationValue, AddressOf _Title_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Description As EntityStorageProperty(Of Book, DetailsClass, String).Entry = New EntityStorageProperty(Of Book, DetailsClass, String).Entry("Description", AddressOf _Description_Stub, AddressOf _Description_ComputeIsReadOnly, AddressOf _Description_Validate, AddressOf _Description_GetImplementationValue, AddressOf _Description_SetImplementationValue, AddressOf _Description_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly FrontCoverThumbnail As EntityStorageProperty(Of Book, DetailsClass, Byte()).Entry = New EntityStorageProperty(Of Book, DetailsClass, Byte()).Entry("FrontCoverThumbnail", AddressOf _FrontCoverThumbnail_Stub, AddressOf _FrontCoverThumbnail_ComputeIsReadOnly, AddressOf _FrontCoverThumbnail_Validate, AddressOf _FrontCoverThumbnail_GetImplementationValue, AddressOf _FrontCoverThumbnail_SetImplementationValue, AddressOf _FrontCoverThumbnail_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly PublicationDate As EntityStorageProperty(Of Book, DetailsClass, DateTime).Entry = New EntityStorageProperty(Of Book, DetailsClass, DateTime).Entry("PublicationDate", AddressOf _PublicationDate_Stub, AddressOf _PublicationDate_ComputeIsReadOnly, AddressOf _PublicationDate_Validate, AddressOf _PublicationDate_GetImplementationValue, AddressOf _PublicationDate_SetImplementationValue, AddressOf _PublicationDate_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Price As EntityStorageProperty(Of Book, DetailsClass, Decimal).Entry = New EntityStorageProperty(Of Book, DetailsClass, Decimal).Entry("Price", AddressOf _Price_Stub, AddressOf _Price_ComputeIsReadOnly, AddressOf _Price_Validate, AddressOf _Price_GetImplementationValue, AddressOf _Price_SetImplementationValue, AddressOf _Price_OnValueChanged)
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Category As EntityStorageProperty(Of Book, DetailsClass, Short).Entry = New EntityStorageProperty(Of Book, DetailsClass, Short).Entry("Category", AddressOf _Category_Stub, AddressOf _Category_ComputeIsReadOnly, AddressOf _Category_Validate, AddressOf _Category_GetImplementationValue, AddressOf _Category_SetImplementationValue, AddressOf _Category_OnValueChanged)
            ''' <summary>
            ''' The reference entry takes two more delegates than a storage entry: a core getter
            ''' that returns the raw backing object, and a refresh delegate for the navigation
            ''' value.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Author As EntityReferenceProperty(Of Book, DetailsClass, Global.LightSwitchApplication.Author).Entry = New EntityReferenceProperty(Of Book, DetailsClass, Global.LightSwitchApplication.Author).Entry("Author", AddressOf _Author_Stub, AddressOf _Author_ComputeIsReadOnly, AddressOf _Author_Validate, AddressOf _Author_GetCoreImplementationValue, AddressOf _Author_GetImplementationValue, AddressOf _Author_SetImplementationValue, AddressOf _Author_Refresh, AddressOf _Author_OnValueChanged)
            ''' <summary>
            ''' The collection entry takes only a stub and two readers, with no setter, validator or
            ''' read-only test, which matches the read-only BookReviews property on Book.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly BookReviews As EntityCollectionProperty(Of Book, DetailsClass, BookReview).Entry = New EntityCollectionProperty(Of Book, DetailsClass, BookReview).Entry("BookReviews", AddressOf _BookReviews_Stub, AddressOf _BookReviews_GetReferencedEntities, AddressOf _BookReviews_GetEntityCollection)

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Each stub passes its own instance's Data field to the callback it is given, along
            ''' with the state object sf, so shared code can work on a slot without knowing which
            ''' field it is.
            ''' </summary>
            Private Shared Sub _Id_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, Integer).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Id, sf)
            End Sub

            ''' <summary>
            ''' Every ComputeIsReadOnly delegate in this class returns False, so no property here is
            ''' made read-only by its Entry.
            ''' </summary>
            Private Shared Function _Id_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            ''' <summary>
            ''' The Validate delegates are all empty, so they add nothing to the results builder;
            ''' any validation errors come from elsewhere.
            ''' </summary>
            Private Shared Sub _Id_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            ''' <summary>
            ''' The get and set delegates copy values straight to and from ImplementationEntity, the
            ''' IImplementation object that actually stores the data.
            ''' </summary>
            Private Shared Function _Id_GetImplementationValue(ByVal d As DetailsClass) As Integer
                Return d.ImplementationEntity.Id
            End Function

            Private Shared Sub _Id_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Integer)
                d.ImplementationEntity.Id = v
            End Sub

            Private Shared Sub _Id_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _Title_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, String).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Title, sf)
            End Sub

            Private Shared Function _Title_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _Title_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _Title_GetImplementationValue(ByVal d As DetailsClass) As String
                Return d.ImplementationEntity.Title
            End Function

            Private Shared Sub _Title_SetImplementationValue(ByVal d As DetailsClass, ByVal v As String)
                d.ImplementationEntity.Title = v
            End Sub

            Private Shared Sub _Title_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _Description_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, String).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Description, sf)
            End Sub

            Private Shared Function _Description_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _Description_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _Description_GetImplementationValue(ByVal d As DetailsClass) As String
                Return d.ImplementationEntity.Description
            End Function

            Private Shared Sub _Description_SetImplementationValue(ByVal d As DetailsClass, ByVal v As String)
                d.ImplementationEntity.Description = v
            End Sub

            Private Shared Sub _Description_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _FrontCoverThumbnail_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, Byte()).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._FrontCoverThumbnail, sf)
            End Sub

            Private Shared Function _FrontCoverThumbnail_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _FrontCoverThumbnail_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _FrontCoverThumbnail_GetImplementationValue(ByVal d As DetailsClass) As Byte()
                Return d.ImplementationEntity.FrontCoverThumbnail
            End Function

            Private Shared Sub _FrontCoverThumbnail_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Byte())
                d.ImplementationEntity.FrontCoverThumbnail = v
            End Sub

            Private Shared Sub _FrontCoverThumbnail_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _PublicationDate_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, DateTime).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._PublicationDate, sf)
            End Sub

            Private Shared Function _PublicationDate_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _PublicationDate_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _PublicationDate_GetImplementationValue(ByVal d As DetailsClass) As DateTime
                Return d.ImplementationEntity.PublicationDate
            End Function

            Private Shared Sub _PublicationDate_SetImplementationValue(ByVal d As DetailsClass, ByVal v As DateTime)
                ' This setter is the only one in the class that changes the value before storing
                ' it: the DateTime passes through BusinessDetails.TruncateDate on its way to the
                ' backing object.
                d.ImplementationEntity.PublicationDate = BusinessDetails(Of Book, DetailsClass).TruncateDate(v)
            End Sub

            Private Shared Sub _PublicationDate_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _Price_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, Decimal).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Price, sf)
            End Sub

            Private Shared Function _Price_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _Price_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _Price_GetImplementationValue(ByVal d As DetailsClass) As Decimal
                Return d.ImplementationEntity.Price
            End Function

            Private Shared Sub _Price_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Decimal)
                d.ImplementationEntity.Price = v
            End Sub

            Private Shared Sub _Price_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _Category_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Book, DetailsClass, Short).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Category, sf)
            End Sub

            Private Shared Function _Category_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _Category_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _Category_GetImplementationValue(ByVal d As DetailsClass) As Short
                Return d.ImplementationEntity.Category
            End Function

            Private Shared Sub _Category_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Short)
                d.ImplementationEntity.Category = v
            End Sub

            Private Shared Sub _Category_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _Author_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityReferenceProperty(Of Book, DetailsClass, Global.LightSwitchApplication.Author).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Author, sf)
            End Sub

            Private Shared Function _Author_ComputeIsReadOnly(ByVal e As Book) As Boolean
                Return False
            End Function

            Private Shared Sub _Author_Validate(ByVal e As Book, ByVal r As EntityValidationResultsBuilder)
            End Sub

            ''' <summary>
            ''' Returns the backing Author object as a bare IEntityImplementation, without
            ''' converting it to an Author entity.
            ''' </summary>
            Private Shared Function _Author_GetCoreImplementationValue(ByVal d As DetailsClass) As IEntityImplementation
                Return d.ImplementationEntity.Author
            End Function

            Private Shared Function _Author_GetImplementationValue(ByVal d As DetailsClass) As Global.LightSwitchApplication.Author
                ' Converts the backing reference into an Author entity using the shared Author
                ' entry and this instance's _Author slot.
                Return d.GetImplementationValue(Of Global.LightSwitchApplication.Author, Global.LightSwitchApplication.Author.DetailsClass)(Author, d._Author)
            End Function

            Private Shared Sub _Author_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Global.LightSwitchApplication.Author)
                ' The lambda stores the backing object of the chosen Author into
                ' IImplementation.Author; SetImplementationValue receives it together with the
                ' entry, the slot and the new value v.
                d.SetImplementationValue(Of Global.LightSwitchApplication.Author, Global.LightSwitchApplication.Author.DetailsClass)(Author, d._Author, Sub(i As IImplementation, ev As IEntityImplementation) i.Author = ev, v)
            End Sub

            Private Shared Sub _Author_Refresh(ByVal d As DetailsClass)
                ' Asks the details to reload the Author navigation value using the shared entry
                ' and this instance's slot.
                d.RefreshNavigationProperty(Of Global.LightSwitchApplication.Author)(Author, d._Author)
            End Sub

            Private Shared Sub _Author_OnValueChanged(ByVal e As Book)
            End Sub

            Private Shared Sub _BookReviews_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityCollectionProperty(Of Book, DetailsClass, BookReview).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._BookReviews, sf)
            End Sub

            ''' <summary>
            ''' Produces BookReview entities for the current instance from the BookReviews entry and
            ''' its _BookReviews slot.
            ''' </summary>
            Private Shared Function _BookReviews_GetReferencedEntities(ByVal d As DetailsClass) As IEnumerable(Of BookReview)
                Return d.GetReferencedEntities(Of BookReview, BookReview.DetailsClass)(BookReviews, d._BookReviews)
            End Function

            Private Shared Function _BookReviews_GetEntityCollection(ByVal d As DetailsClass) As IEnumerable
                ' Returns the backing object's BookReviews as a plain IEnumerable, leaving it to
                ' the caller to relate its items to BookReview entities.
                Return d.ImplementationEntity.BookReviews
            End Function
        End Class

        ''' <summary>
        ''' IImplementation is the shape of the backing object that the get and set delegates read
        ''' and write; every Book property except the collection is here as a read-write member.
        ''' </summary>
        Public Interface IImplementation
            Inherits IEntityImplementation

            Property Id() As Integer
            Property Title() As String
            Property Description() As String
            Property FrontCoverThumbnail() As Byte()
            Property PublicationDate() As DateTime
            Property Price() As Decimal
            Property Category() As Short
            ''' <summary>
            ''' Author is typed as IEntityImplementation rather than Author, which is why the
            ''' reference delegates convert it in both directions.
            ''' </summary>
            Property Author() As IEntityImplementation
            ''' <summary>
            ''' Declared read-only, so the backing object exposes its reviews only for reading,
            ''' matching the collection entry's lack of a setter.
            ''' </summary>
            ReadOnly Property BookReviews() As IEnumerable
        End Interface
    End Class

End Class
