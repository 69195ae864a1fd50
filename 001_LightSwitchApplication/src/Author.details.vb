''' <summary>
''' Defines the Author entity: an integer Id, four string fields, a computed DisplayName, and two
''' collections of related Book and Appointment entities. The public properties hold no data of
''' their own. Each one passes a shared entry from PropertySetProperties to the EntityDetails
''' helpers. That entry carries delegates that reach a per-instance Data field in DetailsClass and
''' read or write the underlying object through IImplementation. DetailsClass also registers
''' creation and save hooks. Its shared constructor makes sure every property entry exists before
''' the class is first used. DisplayName is the one value built in code, by joining LastName and
''' FirstName.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
Public NotInheritable Class Author
    Inherits Global.Microsoft.LightSwitch.Framework.Base.EntityObject(Of Author, Author.DetailsClass)

#Region "Constructors"
    ''' <summary>
    ''' Parameterless constructor. It chains to the entity-set overload with Nothing, so an Author
    ''' made this way starts with no entity set but still goes through the same Initialize call as
    ''' every other instance.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Sub New()

        Me.New(Nothing)
    End Sub

    ''' <summary>
    ''' Main constructor. It is also reached from __Author_CreateNew in DetailsClass, which passes
    ''' the set asking for a new Author. The set is Nothing when this is reached through the
    ''' parameterless overload.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Sub New(ByVal entitySet As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Author))

        MyBase.New(entitySet)
        ' Initialize runs only after MyBase.New, so the details object is attached to an entity
        ' whose base state already exists. Both constructors end here, so each Author constructed
        ' passes through this call once.
        Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).Initialize(Me)
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Private typed handle to the running application. It reads the shared Application.Current on
    ''' each access instead of keeping a reference inside the entity, so every Author sees the same
    ''' object.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Private ReadOnly Property Application() As Global.Microsoft.LightSwitch.IApplication(Of DataWorkspace)
        Get
            Return Global.LightSwitchApplication.Application.Current
        End Get
    End Property

    ''' <summary>
    ''' Unlike Application above, which is shared by all entities, this result depends on which
    ''' workspace's entity set holds this particular Author.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Private ReadOnly Property DataWorkspace() As DataWorkspace
        Get
            ' Walks from this entity's details to its entity set, then to that set's details
            ' and its data service, to reach the workspace. The DirectCast throws
            ' InvalidCastException if the workspace is not this application's DataWorkspace.
            Return DirectCast(Me.Details.EntitySet.Details.DataService.Details.DataWorkspace, DataWorkspace)
        End Get
    End Property

    ''' <summary>
    ''' Every stored property has this shape. The getter and setter keep no field; they hand the
    ''' shared Id entry to EntityDetails, and that entry carries the stub that reaches
    ''' DetailsClass._Id plus the accessors for the implementation's Id. To change what a property
    ''' stores, change its entry and delegates, not this body.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Property Id() As Integer
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of Integer)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Id)
        End Get
        Set(ByVal value As Integer)
            ' The setter passes the same entry as the getter, so one entry owns both directions.
            ' The hooks registered on that entry for this property are _Id_Validate,
            ' _Id_OnValueChanged and _Id_SetImplementationValue.
            Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).SetValue(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Id, value)
        End Set
    End Property

    ''' <summary>
    ''' Same routing as Id, typed String. Nothing is an allowed value here, and it reaches
    ''' DisplayName_Compute, where VB's &amp; operator joins it as an empty string.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Property FirstName() As String
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of String)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.FirstName)
        End Get
        Set(ByVal value As String)
            ' Getter and setter must name the same PropertySetProperties entry. Passing another
            ' String entry, such as LastName, would still compile because the types agree, and the
            ' property would silently read or write the wrong field.
            Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).SetValue(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.FirstName, value)
        End Set
    End Property

    ''' <summary>
    ''' LastName is the first part of DisplayName. A change here shows up in that computed value,
    ''' which is built as LastName, a comma and space, then FirstName.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Property LastName() As String
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of String)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.LastName)
        End Get
        Set(ByVal value As String)
            Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).SetValue(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.LastName, value)
        End Set
    End Property

    ''' <summary>
    ''' Plain string property. Its _Email_Validate hook below adds no results, so this code applies
    ''' no format or length check to the value.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Property Email() As String
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of String)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Email)
        End Get
        Set(ByVal value As String)
            Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).SetValue(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Email, value)
        End Set
    End Property

    ''' <summary>
    ''' Same as Email: a plain string whose validation hook adds nothing, so any value, including
    ''' Nothing or an empty string, passes through these hooks unchanged.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public Property PhoneNumber() As String
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of String)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.PhoneNumber)
        End Get
        Set(ByVal value As String)
            Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).SetValue(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.PhoneNumber, value)
        End Set
    End Property

    ''' <summary>
    ''' Read-only because its entry is an EntityComputedProperty entry with no implementation getter
    ''' or setter. The value is produced by _DisplayName_ComputeValue, which calls
    ''' DisplayName_Compute below.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property DisplayName() As String
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of String)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.DisplayName)
        End Get
    End Property

    ''' <summary>
    ''' Returns the related Book entities as an EntityCollection through the Books collection entry.
    ''' The delegates registered on that entry are _Books_GetReferencedEntities and
    ''' _Books_GetEntityCollection.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property Books() As Global.Microsoft.LightSwitch.Framework.EntityCollection(Of Book)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of Book)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Books)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same Books entry as the Books property but calls GetQuery, so it yields a queryable
    ''' over the same relationship rather than a materialized collection. Both properties must keep
    ''' naming the same entry to stay in step.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property BooksQuery() As Global.Microsoft.LightSwitch.IDataServiceQueryable(Of Book)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetQuery(Of Book)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Books)
        End Get
    End Property

    ''' <summary>
    ''' Mirrors Books for the Appointment relationship: collection access through the Appointments
    ''' entry, with AppointmentsQuery below giving the queryable form from the same entry.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property Appointments() As Global.Microsoft.LightSwitch.Framework.EntityCollection(Of Appointment)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetValue(Of Appointment)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Appointments)
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property AppointmentsQuery() As Global.Microsoft.LightSwitch.IDataServiceQueryable(Of Appointment)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).GetQuery(Of Appointment)(Me, Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Appointments)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Fills the computed DisplayName. It is reached through _DisplayName_ComputeValue, which
    ''' starts result as Nothing and returns whatever this method leaves in it. Example: LastName
    ''' "B" and FirstName "A" give "B, A".
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub DisplayName_Compute(ByRef result As String)
        ' VB's & treats Nothing as an empty string. So LastName Nothing with FirstName "A" gives
        ' ", A", and both Nothing give ", ". The result is never Nothing. Because result is ByRef,
        ' this assignment reaches the caller's local variable.
        result = LastName & ", " & FirstName
    End Sub

    ''' <summary>
    ''' Generated Details for the Author Entity.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
    Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
    Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public NotInheritable Class DetailsClass
        Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass, Author.DetailsClass.IImplementation, Author.DetailsClass.PropertySet, Global.Microsoft.LightSwitch.Details.Framework.EntityCommandSet(Of Author, Author.DetailsClass), Global.Microsoft.LightSwitch.Details.Framework.EntityMethodSet(Of Author, Author.DetailsClass))

        ''' <summary>
        ''' Shared registration for the entity type. Its three delegates give the details framework
        ''' a way to create an Author in a set, a hook to run once one is created, and the answer to
        ''' whether one with validation errors may be saved.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private Shared ReadOnly __AuthorEntry As Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).Entry = _
            New Global.Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Author, Author.DetailsClass).Entry(AddressOf __Author_CreateNew, _
            AddressOf __Author_Created, _
            AddressOf __Author_AllowSaveWithErrors)

        ''' <summary>
        ''' Per-instance storage slots, one per property. Code outside DetailsClass reaches each
        ''' slot only through its _X_Stub in PropertySetProperties, which hands the slot to a
        ''' callback together with this details object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Id As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer).Data

        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _FirstName As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data

        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _LastName As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data

        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Email As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data

        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _PhoneNumber As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data

        ''' <summary>
        ''' _DisplayName uses the computed-property Data type, matching the EntityComputedProperty
        ''' entry for DisplayName. The field type, the stub signature and the entry type must all
        ''' agree for the stub to compile.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _DisplayName As Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String).Data

        ''' <summary>
        ''' Collection slots for the two relationships. Besides their stubs, _Books and
        ''' _Appointments are also passed into GetReferencedEntities by the matching entry functions
        ''' in PropertySetProperties.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Books As Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book).Data

        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Appointments As Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment).Data

        Shared Sub New()
            ' Reading a shared field of PropertySetProperties forces that class's shared
            ' initializers to run. As a result, all eight property entries are built no later than
            ' the point where DetailsClass's own shared constructor finishes.
            Dim __e As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer).Entry = Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Id
        End Sub


        ''' <summary>
        ''' Factory held by __AuthorEntry. It builds the Author through the constructor that takes
        ''' the set, so the new entity is initialized against es.
        ''' </summary>
        Private Shared Function __Author_CreateNew(ByVal es As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Author)) As Author
            Return New Author(es)
        End Function

        ''' <summary>
        ''' Creation hook. Its body is empty, so a newly created Author gets no extra defaults or
        ''' setup from here.
        ''' </summary>
        Private Shared Sub __Author_Created(ByVal e As Author)
        End Sub

        ''' <summary>
        ''' Returns False for every Author, whatever its state. This is the answer registered with
        ''' __AuthorEntry for saving with validation errors.
        ''' </summary>
        Private Shared Function __Author_AllowSaveWithErrors(ByVal e As Author) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Calls only the base constructor. The per-property Data fields start at their default
        ''' values until the framework uses them through the stubs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
         Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Commands, Methods and Properties are redeclared with Overloads only to expose the
        ''' concrete generic types. Each one returns the base value unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
        Public Overloads ReadOnly Property Commands() As Global.Microsoft.LightSwitch.Details.Framework.EntityCommandSet(Of Author, Author.DetailsClass)
            Get
                Return MyBase.Commands
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
        Public Overloads ReadOnly Property Methods() As Global.Microsoft.LightSwitch.Details.Framework.EntityMethodSet(Of Author, Author.DetailsClass)
            Get
                Return MyBase.Methods
            End Get
        End Property

        ''' <summary>
        ''' Returning PropertySet lets callers write Details.Properties.FirstName and get a typed
        ''' property object instead of calling GetItem with an entry themselves.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
        Public Overloads ReadOnly Property Properties() As Author.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        ''' <summary>
        ''' Generated PropertySet for the Author Entity.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
         Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class PropertySet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.EntityPropertySet(Of Author, Author.DetailsClass)

            ''' <summary>
            ''' Only calls the base constructor. The typed accessors below look items up by entry
            ''' each time instead of caching them in fields.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public Sub New()
                MyBase.New()
            End Sub

            ''' <summary>
            ''' Each typed accessor looks its item up by the same shared entry that the Author
            ''' getters and setters use. TryCast returns Nothing instead of throwing
            ''' InvalidCastException when the item is not of the requested type.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property Id() As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Id), Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer))
                End Get
            End Property

            ''' <summary>
            ''' Same lookup for FirstName. The entry and the cast type must both describe a String
            ''' storage property, or TryCast yields Nothing.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property FirstName() As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.FirstName), Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String))
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property LastName() As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.LastName), Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String))
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property Email() As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Email), Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String))
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property PhoneNumber() As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.PhoneNumber), Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String))
                End Get
            End Property

            ''' <summary>
            ''' DisplayName is cast to EntityComputedProperty, not EntityStorageProperty, because
            ''' its entry is a computed entry. A storage-type cast here would make TryCast return
            ''' Nothing.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property DisplayName() As Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.DisplayName), Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String))
                End Get
            End Property

            ''' <summary>
            ''' Books and Appointments are cast to EntityCollectionProperty, matching their
            ''' collection entries and the collection Data fields in DetailsClass.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property Books() As Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Books), Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book))
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public ReadOnly Property Appointments() As Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment)
                Get
                    Return TryCast(MyBase.GetItem(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Appointments), Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment))
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Generated PropertySetProperties for the Author Entity.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
            Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
            Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend Class PropertySetProperties

            ''' <summary>
            ''' Shared descriptor for Id. The arguments come in a fixed order: the name, a stub that
            ''' exposes DetailsClass._Id, then the read-only, validation, implementation getter,
            ''' implementation setter and value-changed delegates, all defined further down in this
            ''' class.
            ''' </summary>
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Id As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer).Entry("Id", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer).Data)(AddressOf _Id_Stub), _
                    AddressOf _Id_ComputeIsReadOnly, _
                    AddressOf _Id_Validate, _
                    AddressOf _Id_GetImplementationValue, _
                    AddressOf _Id_SetImplementationValue, _
                    AddressOf _Id_OnValueChanged)

            ''' <summary>
            ''' FirstName descriptor with the same six-part shape as Id, typed String. The name
            ''' string matches the property name used everywhere else in the entity.
            ''' </summary>
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly FirstName As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry("FirstName", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data)(AddressOf _FirstName_Stub), _
                    AddressOf _FirstName_ComputeIsReadOnly, _
                    AddressOf _FirstName_Validate, _
                    AddressOf _FirstName_GetImplementationValue, _
                    AddressOf _FirstName_SetImplementationValue, _
                    AddressOf _FirstName_OnValueChanged)

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly LastName As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry("LastName", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data)(AddressOf _LastName_Stub), _
                    AddressOf _LastName_ComputeIsReadOnly, _
                    AddressOf _LastName_Validate, _
                    AddressOf _LastName_GetImplementationValue, _
                    AddressOf _LastName_SetImplementationValue, _
                    AddressOf _LastName_OnValueChanged)

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Email As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry("Email", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data)(AddressOf _Email_Stub), _
                    AddressOf _Email_ComputeIsReadOnly, _
                    AddressOf _Email_Validate, _
                    AddressOf _Email_GetImplementationValue, _
                    AddressOf _Email_SetImplementationValue, _
                    AddressOf _Email_OnValueChanged)

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly PhoneNumber As Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Entry("PhoneNumber", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data)(AddressOf _PhoneNumber_Stub), _
                    AddressOf _PhoneNumber_ComputeIsReadOnly, _
                    AddressOf _PhoneNumber_Validate, _
                    AddressOf _PhoneNumber_GetImplementationValue, _
                    AddressOf _PhoneNumber_SetImplementationValue, _
                    AddressOf _PhoneNumber_OnValueChanged)

            ''' <summary>
            ''' Computed descriptor with only three parts: name, stub and validation, plus the
            ''' compute delegate. With no implementation getter, setter or change hook, DisplayName
            ''' has no writable path.
            ''' </summary>
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly DisplayName As Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String).Entry("DisplayName", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String).Data)(AddressOf _DisplayName_Stub), _
                    AddressOf _DisplayName_Validate, _
                    AddressOf _DisplayName_ComputeValue)

            ''' <summary>
            ''' Collection descriptor. Besides the stub, it carries one delegate that resolves
            ''' referenced Book entities and one that returns the implementation's raw Books
            ''' sequence.
            ''' </summary>
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Books As Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book).Entry("Books", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book).Data)(AddressOf _Books_Stub), _
                    AddressOf _Books_GetReferencedEntities, _
                    AddressOf _Books_GetEntityCollection)

            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
             Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Appointments As Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment).Entry = _
                New Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment).Entry("Appointments", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment).Data)(AddressOf _Appointments_Stub), _
                    AddressOf _Appointments_GetReferencedEntities, _
                    AddressOf _Appointments_GetEntityCollection)

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Public Sub New()
                MyBase.New()
            End Sub

            ''' <summary>
            ''' Passes the callback this details object, its _Id slot and the opaque sf argument
            ''' unchanged. This is the only route the entry has to the private field, so the stub
            ''' must name the field for this property.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _Id_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, Integer).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._Id, sf)
            End Sub

            ''' <summary>
            ''' Returns False for every Author, so this hook never marks Id read-only.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Id_ComputeIsReadOnly(ByVal e As Author) As Boolean
                Return False
            End Function
            ''' <summary>
            ''' Adds nothing to r, so Id contributes no validation results of its own here.
            ''' </summary>
            Private Shared Sub _Id_Validate(ByVal e As Author, ByVal r As Global.Microsoft.LightSwitch.EntityValidationResultsBuilder)

            End Sub

            ''' <summary>
            ''' Reads Id from ImplementationEntity, the object behind the details. This getter and
            ''' the setter below are the only places in this file where Id touches that object.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Id_GetImplementationValue(ByVal d As Author.DetailsClass) As Integer
                Return d.ImplementationEntity.Id
            End Function
            ''' <summary>
            ''' Writes v straight to the implementation with no conversion or range check. Any
            ''' Integer, including 0 or a negative value, is stored as given.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _Id_SetImplementationValue(ByVal d As Author.DetailsClass, ByVal v As Integer)
                d.ImplementationEntity.Id = v
            End Sub
            ''' <summary>
            ''' Value-changed hook for Id. Its body is empty, so a new Id triggers no follow-up work
            ''' from this code.
            ''' </summary>
            Private Shared Sub _Id_OnValueChanged(ByVal e As Author)

            End Sub

            ''' <summary>
            ''' Same stub pattern as _Id_Stub, but it hands over _FirstName. Pairing a stub with the
            ''' wrong field would connect the FirstName entry to another property's storage.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _FirstName_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._FirstName, sf)
            End Sub

            ''' <summary>
            ''' FirstName is never read-only and has no validation rules from these two hooks.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _FirstName_ComputeIsReadOnly(ByVal e As Author) As Boolean
                Return False
            End Function
            Private Shared Sub _FirstName_Validate(ByVal e As Author, ByVal r As Global.Microsoft.LightSwitch.EntityValidationResultsBuilder)

            End Sub

            ''' <summary>
            ''' Reads and writes go directly to the implementation's FirstName. DisplayName reads
            ''' this value through the public property when it is computed.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _FirstName_GetImplementationValue(ByVal d As Author.DetailsClass) As String
                Return d.ImplementationEntity.FirstName
            End Function
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _FirstName_SetImplementationValue(ByVal d As Author.DetailsClass, ByVal v As String)
                d.ImplementationEntity.FirstName = v
            End Sub
            Private Shared Sub _FirstName_OnValueChanged(ByVal e As Author)

            End Sub

            ''' <summary>
            ''' LastName stub. Like the others, it forwards sf untouched and exposes only the
            ''' _LastName slot.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _LastName_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._LastName, sf)
            End Sub

            ''' <summary>
            ''' No read-only rule and no validation for LastName. Nothing here rejects an empty or
            ''' missing last name, which then shows up in DisplayName as a leading ", ".
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _LastName_ComputeIsReadOnly(ByVal e As Author) As Boolean
                Return False
            End Function
            Private Shared Sub _LastName_Validate(ByVal e As Author, ByVal r As Global.Microsoft.LightSwitch.EntityValidationResultsBuilder)

            End Sub

            ''' <summary>
            ''' Implementation getter and setter for LastName, with the same direct pass-through as
            ''' FirstName.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _LastName_GetImplementationValue(ByVal d As Author.DetailsClass) As String
                Return d.ImplementationEntity.LastName
            End Function
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _LastName_SetImplementationValue(ByVal d As Author.DetailsClass, ByVal v As String)
                d.ImplementationEntity.LastName = v
            End Sub
            ''' <summary>
            ''' Empty change hook. DisplayName depends on LastName, but nothing in this hook refers
            ''' to it.
            ''' </summary>
            Private Shared Sub _LastName_OnValueChanged(ByVal e As Author)

            End Sub

            ''' <summary>
            ''' Email stub, tying the Email entry to the _Email slot.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _Email_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._Email, sf)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Email_ComputeIsReadOnly(ByVal e As Author) As Boolean
                Return False
            End Function
            ''' <summary>
            ''' No checks on Email: this validation hook adds nothing to r, whatever the string
            ''' contains.
            ''' </summary>
            Private Shared Sub _Email_Validate(ByVal e As Author, ByVal r As Global.Microsoft.LightSwitch.EntityValidationResultsBuilder)

            End Sub

            ''' <summary>
            ''' Email is read from and written to the implementation object without any trimming or
            ''' normalization.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Email_GetImplementationValue(ByVal d As Author.DetailsClass) As String
                Return d.ImplementationEntity.Email
            End Function
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _Email_SetImplementationValue(ByVal d As Author.DetailsClass, ByVal v As String)
                d.ImplementationEntity.Email = v
            End Sub
            Private Shared Sub _Email_OnValueChanged(ByVal e As Author)

            End Sub

            ''' <summary>
            ''' PhoneNumber stub, tying the PhoneNumber entry to the _PhoneNumber slot.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _PhoneNumber_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Author, Author.DetailsClass, String).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._PhoneNumber, sf)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _PhoneNumber_ComputeIsReadOnly(ByVal e As Author) As Boolean
                Return False
            End Function
            ''' <summary>
            ''' PhoneNumber is accepted in any form by this hook, since it adds no validation
            ''' results.
            ''' </summary>
            Private Shared Sub _PhoneNumber_Validate(ByVal e As Author, ByVal r As Global.Microsoft.LightSwitch.EntityValidationResultsBuilder)

            End Sub

            ''' <summary>
            ''' Direct pass-through of PhoneNumber between the details object and the
            ''' implementation.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _PhoneNumber_GetImplementationValue(ByVal d As Author.DetailsClass) As String
                Return d.ImplementationEntity.PhoneNumber
            End Function
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _PhoneNumber_SetImplementationValue(ByVal d As Author.DetailsClass, ByVal v As String)
                d.ImplementationEntity.PhoneNumber = v
            End Sub
            Private Shared Sub _PhoneNumber_OnValueChanged(ByVal e As Author)

            End Sub

            ''' <summary>
            ''' Stub for the computed DisplayName slot, typed with the computed Data type instead of
            ''' the storage Data type.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _DisplayName_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityComputedProperty(Of Author, Author.DetailsClass, String).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._DisplayName, sf)
            End Sub

            ''' <summary>
            ''' Validation hook for the computed value. It adds no results, so DisplayName can never
            ''' fail validation on its own.
            ''' </summary>
            Private Shared Sub _DisplayName_Validate(ByVal e As Author, ByVal r As Global.Microsoft.LightSwitch.EntityValidationResultsBuilder)
            End Sub

            ''' <summary>
            ''' Compute delegate held by the DisplayName entry. It works on the Author itself rather
            ''' than on its details.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _DisplayName_ComputeValue(ByVal e As Author) As String
                Dim result As String
                ' Starts the out value as Nothing. If DisplayName_Compute ever left result
                ' unassigned, Nothing would be returned.
                result = Nothing
                ' A nested class can call the private DisplayName_Compute of its containing class
                ' Author. ByRef lets that method write into this local.
                e.DisplayName_Compute(result)
                Return result
            End Function

            ''' <summary>
            ''' Stub for the Books collection slot. It follows the same callback shape as the scalar
            ''' stubs.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _Books_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Book).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._Books, sf)
            End Sub

            ''' <summary>
            ''' Resolves the related books by giving the base helper both the Books entry and this
            ''' instance's _Books slot, typed with Book and Book.DetailsClass so the helper works
            ''' with the related entity's own details type.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Books_GetReferencedEntities(ByVal d As Author.DetailsClass) As Global.System.Collections.Generic.IEnumerable(Of Book)
                Return d.GetReferencedEntities(Of Book, Book.DetailsClass)(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Books, d._Books)
            End Function

            ''' <summary>
            ''' Returns the implementation's Books as a non-generic IEnumerable, the type
            ''' IImplementation declares. Typed access goes through GetReferencedEntities instead.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Books_GetEntityCollection(ByVal d As Author.DetailsClass) As Global.System.Collections.IEnumerable
                Return d.ImplementationEntity.Books
            End Function

            ''' <summary>
            ''' Stub for the Appointments collection slot.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Sub _Appointments_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Author.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.EntityCollectionProperty(Of Author, Author.DetailsClass, Appointment).Data), ByVal d As Author.DetailsClass, ByVal sf As Object)
                c(d, d._Appointments, sf)
            End Sub

            ''' <summary>
            ''' Same resolution as _Books_GetReferencedEntities, but with the Appointments entry and
            ''' the _Appointments slot, typed with Appointment and Appointment.DetailsClass.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Appointments_GetReferencedEntities(ByVal d As Author.DetailsClass) As Global.System.Collections.Generic.IEnumerable(Of Appointment)
                Return d.GetReferencedEntities(Of Appointment, Appointment.DetailsClass)(Global.LightSwitchApplication.Author.DetailsClass.PropertySetProperties.Appointments, d._Appointments)
            End Function

            ''' <summary>
            ''' Raw Appointments sequence from the implementation, non-generic like Books.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Private Shared Function _Appointments_GetEntityCollection(ByVal d As Author.DetailsClass) As Global.System.Collections.IEnumerable
                Return d.ImplementationEntity.Appointments
            End Function
        End Class


        ''' <summary>
        ''' Generated Implementation interface for the Author Entity.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
        Public Interface IImplementation
            Inherits Global.Microsoft.LightSwitch.Internal.IEntityImplementation

            ''' <summary>
            ''' The members of IImplementation are the ones the GetImplementationValue,
            ''' SetImplementationValue and GetEntityCollection functions use on
            ''' ImplementationEntity. Renaming one here requires renaming the matching calls there.
            ''' </summary>
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Property Id() As Integer
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Property FirstName() As String
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Property LastName() As String
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Property Email() As String
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            Property PhoneNumber() As String
            ''' <summary>
            ''' Books and Appointments are ReadOnly in the contract, which is why no implementation
            ''' setter exists for either collection.
            ''' </summary>
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            ReadOnly Property Books() As Global.System.Collections.IEnumerable
            <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
            ReadOnly Property Appointments() As Global.System.Collections.IEnumerable
        End Interface
    End Class
End Class
