Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Details
Imports Microsoft.LightSwitch.Internal
Imports Microsoft.LightSwitch.Model
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Details.Framework


''' <summary>
''' Appointment entity. Every public property reads and writes through EntityDetails with the
''' matching entry in PropertySetProperties, so the callbacks registered there apply to each
''' access. The only rule with content is that StartTime must be earlier than EndTime whenever
''' EndTime has a value.
''' </summary>
<GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
Public NotInheritable Class Appointment
    Inherits Microsoft.LightSwitch.Framework.Base.EntityObject(Of Appointment, Appointment.DetailsClass)
    
    ''' <summary>
    ''' Creates an appointment attached to no entity set. DataWorkspace walks through the entity
    ''' set, so it depends on the entity belonging to one.
    ''' </summary>
    <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
     DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        ' Passes Nothing rather than skipping the other constructor, so an appointment made with
        ' New Appointment() still runs the details initialisation below; only the set is missing,
        ' not the per-instance details object.
        Me.New(Nothing)
    End Sub
    
    ''' <summary>
    ''' VB requires MyBase.New to come first, so details are initialised only after the base has
    ''' received the set, which may be Nothing.
    ''' </summary>
    <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
     DebuggerNonUserCodeAttribute()>  _
    Public Sub New(ByVal entitySet As Microsoft.LightSwitch.Framework.EntitySet(Of Appointment))
        ' This class keeps no field of its own for the set; afterwards code reaches it only
        ' through Details.EntitySet, as the DataWorkspace property does.
        MyBase.New(entitySet)
        ' Initialize is called with Me on the same EntityDetails(Of Appointment,
        ' Appointment.DetailsClass) type that every property getter and setter below uses. Both
        ' constructors end with this call, so no appointment built through them misses it.
        Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).Initialize(Me)
    End Sub
    
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Private ReadOnly Property Application() As Microsoft.LightSwitch.IApplication(Of DataWorkspace)
        Get
            ' Returns the shared current application, the same object for every appointment.
            Return LightSwitchApplication.Application.Current
        End Get
    End Property
    
    ''' <summary>
    ''' The chain has four links: the entity's details, its entity set, that set's data service and
    ''' the service's workspace. If any link is Nothing, the member access after it throws
    ''' NullReferenceException instead of returning Nothing.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Private ReadOnly Property DataWorkspace() As DataWorkspace
        Get
            ' Resolved through the entity set's data service on each read, never cached. CType
            ' throws if the workspace is not this application's DataWorkspace type.
            Return CType(Me.Details.EntitySet.Details.DataService.Details.DataWorkspace,DataWorkspace)
        End Get
    End Property
    
    ''' <summary>
    ''' Integer key. It is writable like every other property, because _Id_ComputeIsReadOnly
    ''' returns False.
    ''' </summary>
    <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
     DebuggerNonUserCodeAttribute()>  _
    Public Property Id() As Integer
        Get
            ' GetValue receives only the entity and the shared Id entry. That entry carries
            ' _Id_GetImplementationValue and the other Id callbacks, so it alone decides which
            ' value is read.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of Integer)(Me, Appointment.DetailsClass.PropertySetProperties.Id)
        End Get
        Set
            ' The setter passes the same Id entry as the getter, so a read and a write of Id
            ' always address one property. No check in this class stops the key of an existing
            ' appointment from being changed.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of Integer)(Me, Appointment.DetailsClass.PropertySetProperties.Id, value)
        End Set
    End Property
    
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property Subject() As String
        Get
            ' String property with an empty _Subject_Validate, so an empty or Nothing subject
            ' raises no validation error from this class.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.Subject)
        End Get
        Set
            ' This class applies no trimming, length limit or other check to the string before
            ' handing it to the Subject entry.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.Subject, value)
        End Set
    End Property
    
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property StartTime() As System.DateTime
        Get
            ' StartTime is a non-nullable DateTime, so a read always yields a value. A new
            ' appointment gets no start time from this class, because __Appointment_Created is
            ' empty.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of System.DateTime)(Me, Appointment.DetailsClass.PropertySetProperties.StartTime)
        End Get
        Set
            ' The entry's set callback is what applies ClearDateTimeKind. Assigning
            ' ImplementationEntity.StartTime directly would skip that step and store the DateTime
            ' as given.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of System.DateTime)(Me, Appointment.DetailsClass.PropertySetProperties.StartTime, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable, so an appointment may have no end time. When it is Nothing, both time
    ''' validations compare against Nothing and add no error.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property EndTime() As System.Nullable(Of System.DateTime)
        Get
            ' The result is a Nullable(Of DateTime). Callers must test HasValue before they read
            ' Value, because Value on an empty nullable throws InvalidOperationException.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of System.Nullable(Of System.DateTime))(Me, Appointment.DetailsClass.PropertySetProperties.EndTime)
        End Get
        Set
            ' The setter itself never compares with StartTime. An end time before the start is
            ' stored here, and the ordering rule is applied only when the two validation callbacks
            ' run.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of System.Nullable(Of System.DateTime))(Me, Appointment.DetailsClass.PropertySetProperties.EndTime, value)
        End Set
    End Property
    
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property Body() As String
        Get
            ' Body has no rule either, so any text, including Nothing, is accepted as stored.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.Body)
        End Get
        Set
            ' Unlike the two time properties, Body reaches the implementation object through
            ' _Body_SetImplementationValue with no conversion.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.Body, value)
        End Set
    End Property
    
    <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
     DebuggerNonUserCodeAttribute()>  _
    Public Property Location() As String
        Get
            ' Location is read the same way as Subject and Body, keyed only by its shared entry.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.Location)
        End Get
        Set
            ' No rule applies to Location, because _Location_Validate is empty, so any string or
            ' Nothing is written.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.Location, value)
        End Set
    End Property
    
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property MsgID() As String
        Get
            ' MsgID is held as a String. Nothing in this class parses it or compares it with other
            ' appointments, so nothing here stops two appointments from carrying the same MsgID.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.MsgID)
        End Get
        Set
            ' The value goes to ImplementationEntity.MsgID through _MsgID_SetImplementationValue
            ' with no conversion.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of String)(Me, Appointment.DetailsClass.PropertySetProperties.MsgID, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable, so zero and no value are distinct states.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property MsgSequence() As System.Nullable(Of Integer)
        Get
            ' Comparisons on this value are lifted. With MsgSequence Nothing, a test such as
            ' MsgSequence > 0 yields Nothing, and an If treats that as False, just as the time
            ' validators rely on.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of System.Nullable(Of Integer))(Me, Appointment.DetailsClass.PropertySetProperties.MsgSequence)
        End Get
        Set
            ' No range applies: negative numbers and Integer.MinValue are written like any other
            ' value, because _MsgSequence_Validate is empty.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of System.Nullable(Of Integer))(Me, Appointment.DetailsClass.PropertySetProperties.MsgSequence, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Navigation property to the related employee. Get and set pass through the reference
    ''' entry, which converts between this entity and the implementation object.
    ''' </summary>
    <DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Property Employee() As Employee
        Get
            ' GetValue is called with the Employee entity type, whereas IImplementation.Employee
            ' is typed IEntityImplementation. The conversion between the two lives in
            ' _Employee_GetImplementationValue, which the Employee entry registers.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of Employee)(Me, Appointment.DetailsClass.PropertySetProperties.Employee)
        End Get
        Set
            ' The value, Nothing included, goes through the entry to
            ' _Employee_SetImplementationValue, together with this instance's _Employee slot.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of Employee)(Me, Appointment.DetailsClass.PropertySetProperties.Employee, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Navigation property to the related author, handled the same way as Employee.
    ''' </summary>
    <GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
     DebuggerNonUserCodeAttribute()>  _
    Public Property Author() As Author
        Get
            ' Author is read like Employee, through a reference entry whose get callback maps the
            ' untyped implementation object to an Author.
            Return Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).GetValue(Of Author)(Me, Appointment.DetailsClass.PropertySetProperties.Author)
        End Get
        Set
            ' Writes go through _Author_SetImplementationValue, which passes the _Author slot and
            ' a lambda that assigns IImplementation.Author.
            Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).SetValue(Of Author)(Me, Appointment.DetailsClass.PropertySetProperties.Author, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Called only through _StartTime_Validate, which the StartTime entry registers as its
    ''' validation callback.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Private Sub StartTime_Validate(ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
        ' The comparison is lifted over the nullable EndTime. With EndTime Nothing it yields
        ' Nothing, "= True" also yields Nothing, and If treats that as False, so no error is
        ' added. Because the test is >=, equal times also fail here. Example: start 10:00 and
        ' end 10:00 adds this error, while start 10:00 and end 11:00 adds none.
        If ((Me.StartTime >= Me.EndTime)  _
                    = True) Then
            ' The call names no property, only the message, so which property shows it depends on
            ' the results builder that _StartTime_Validate receives. The text says "after" even
            ' though equal times also reach this line.
            results.AddPropertyError("Start time cannot be after end time.")
        End If
    End Sub
    
    ''' <summary>
    ''' Mirror of StartTime_Validate, called only through _EndTime_Validate.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Private Sub EndTime_Validate(ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
        ' The test here is a strict <, so equal times add an error on StartTime only, not on
        ' EndTime. Example: start 10:00 and end 09:30 adds errors on both properties; start
        ' 10:00 with no end time adds neither.
        If ((Me.EndTime < Me.StartTime)  _
                    = True) Then
            ' Each rule reads both times, so changing either time can change the outcome of both
            ' rules. The two messages are separate strings, so editing one leaves the other
            ' unchanged.
            results.AddPropertyError("End time cannot be before start time.")
        End If
    End Sub
    
    ''' <summary>
    ''' Per-instance details. Each instance holds one storage slot per property; the entries
    ''' that tie each property name to its callbacks are shared by all instances.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Never),  _
     DebuggerNonUserCodeAttribute(),  _
     GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public NotInheritable Class DetailsClass
        Inherits Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, DetailsClass, DetailsClass.IImplementation, DetailsClass.PropertySet, Microsoft.LightSwitch.Details.Framework.EntityCommandSet(Of Appointment, DetailsClass), Microsoft.LightSwitch.Details.Framework.EntityMethodSet(Of Appointment, DetailsClass))
        
        ''' <summary>
        ''' Builds the shared entity entry from the create, created and save-with-errors
        ''' callbacks. The local __Id_Entry is never used; reading PropertySetProperties.Id
        ''' makes sure that class's shared entries are initialised before this constructor
        ''' finishes.
        ''' </summary>
        Shared Sub New()
            ' A Shared Sub New may assign this Shared ReadOnly field. The three delegates are the
            ' only entity-level hooks here: one builds a new Appointment in a given set, one does
            ' nothing, and one answers False.
            __AppointmentEntry = New Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).Entry(AddressOf __Appointment_CreateNew, AddressOf __Appointment_Created, AddressOf __Appointment_AllowSaveWithErrors)
            ' Only Id is read, but every entry is a shared field of PropertySetProperties. They
            ' are all initialised together when that class is first touched, in the order they are
            ' declared.
            Dim __Id_Entry As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer).Entry = Appointment.DetailsClass.PropertySetProperties.Id
        End Sub
        
        ''' <summary>
        ''' Shared, so it is created once for all appointments.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private Shared ReadOnly __AppointmentEntry As Microsoft.LightSwitch.Details.Framework.Base.EntityDetails(Of Appointment, Appointment.DetailsClass).Entry
        
        ''' <summary>
        ''' One Data slot per property for each instance. The stub methods in
        ''' PropertySetProperties are the only code here that passes these slots to the
        ''' framework.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _Id As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer).Data
        
        ''' <summary>
        ''' Per-instance storage for Subject. _Subject_Stub is the member that hands this slot to
        ''' the framework callback.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _Subject As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data
        
        ''' <summary>
        ''' Declared with Date, the VB alias of System.DateTime, so the slot matches the DateTime
        ''' type of the StartTime property and of IImplementation.StartTime.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _StartTime As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date).Data
        
        ''' <summary>
        ''' The Nullable(Of Date) argument must agree with the EndTime entry, because _EndTime_Stub
        ''' passes this field where the entry's Data type is expected. A mismatch would not compile.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _EndTime As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date)).Data
        
        ''' <summary>
        ''' Slot for Body, passed on only by _Body_Stub.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _Body As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data
        
        ''' <summary>
        ''' Slot for Location, passed on only by _Location_Stub.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _Location As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data
        
        ''' <summary>
        ''' Slot for MsgID, passed on only by _MsgID_Stub.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _MsgID As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data
        
        ''' <summary>
        ''' Slot for MsgSequence, passed on only by _MsgSequence_Stub. Its nullable type matches the
        ''' entry and IImplementation.MsgSequence.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _MsgSequence As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer)).Data
        
        ''' <summary>
        ''' Reference slots use EntityReferenceProperty Data. Besides the stub,
        ''' _Employee_GetImplementationValue, _Employee_SetImplementationValue and _Employee_Refresh
        ''' all pass this slot directly.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _Employee As Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee).Data
        
        ''' <summary>
        ''' Author slot. Like _Employee, it is passed by its stub and by its get, set and refresh
        ''' callbacks.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>  _
        Private _Author As Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author).Data
        
        ''' <summary>
        ''' Factory the framework uses to create an appointment inside a given set.
        ''' </summary>
        Private Shared Function __Appointment_CreateNew(ByVal es As Microsoft.LightSwitch.Framework.EntitySet(Of Appointment)) As Appointment
            ' Goes through the public constructor, so an appointment created from this factory
            ' also runs Initialize. The set es is whatever the caller supplies.
            Return New Appointment(es)
        End Function
        
        ''' <summary>
        ''' Empty: a new appointment receives no initial values here.
        ''' </summary>
        Private Shared Sub __Appointment_Created(ByVal e As Appointment)
            
        End Sub
        
        ''' <summary>
        ''' Always False, so an appointment with validation errors, such as a start time not
        ''' before its end time, is not allowed to be saved.
        ''' </summary>
        Private Shared Function __Appointment_AllowSaveWithErrors(ByVal e As Appointment) As Boolean
            ' The entity e is never read, so the answer does not depend on which errors are
            ' present.
            Return False
        End Function
        
        ''' <summary>
        ''' Nothing here sets the slot fields, so each one starts as the default value of its Data
        ''' type.
        ''' </summary>
        Public Sub New()
            ' Only the base constructor runs. Per-instance set-up is left to the base type and to
            ' the Initialize call in Appointment's constructor.
            MyBase.New()
            
        End Sub
        
        ''' <summary>
        ''' Typed views over the base members, so callers get Appointment-specific sets without
        ''' casting.
        ''' </summary>
        Public ReadOnly Property Commands() As Microsoft.LightSwitch.Details.Framework.EntityCommandSet(Of Appointment, Appointment.DetailsClass)
            Get
                    ' Returns the base member each time without creating or caching anything; the
                    ' property only narrows the declared type.
                    Return MyBase.Commands
            End Get
        End Property
            
        Public ReadOnly Property Methods() As Microsoft.LightSwitch.Details.Framework.EntityMethodSet(Of Appointment, Appointment.DetailsClass)
            Get
                    ' Same narrowing as Commands, for the method set.
                    Return MyBase.Methods
            End Get
        End Property
            
        Public ReadOnly Property Properties() As Appointment.DetailsClass.PropertySet
            Get
                    ' Returns the base property set as Appointment.DetailsClass.PropertySet, so
                    ' callers reach the typed getters below without a cast.
                    Return MyBase.Properties
            End Get
        End Property
            
        ''' <summary>
        ''' Typed access to each property's framework object.
        ''' </summary>
        <EditorBrowsableAttribute(EditorBrowsableState.Never),  _
         DebuggerNonUserCodeAttribute(),  _
         GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        Public NotInheritable Class PropertySet
            Inherits Microsoft.LightSwitch.Details.Framework.Base.EntityPropertySet(Of Appointment, Appointment.DetailsClass)
            
            ''' <summary>
            ''' Holds no state of its own; every getter below looks items up through the base
            ''' GetItem.
            ''' </summary>
            Public Sub New()
                MyBase.New()
                
            End Sub
            
            ''' <summary>
            ''' GetItem is keyed by the same shared entry object that Appointment.Id passes to
            ''' GetValue, so PropertySet.Id and Appointment.Id refer to one property.
            ''' </summary>
            Public ReadOnly Property Id() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer)
                Get
                        ' TryCast returns Nothing instead of throwing when the stored item has
                        ' another type. Each type here must therefore match the entry declared
                        ' in PropertySetProperties.
                        Return TryCast(MyBase.GetItem(PropertySetProperties.Id),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer))
                End Get
            End Property
                
            ''' <summary>
            ''' Returns Nothing if the item stored under the Subject entry is not a String storage
            ''' property.
            ''' </summary>
            Public ReadOnly Property Subject() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.Subject),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String))
                End Get
            End Property
                
            ''' <summary>
            ''' The Date argument must match the StartTime entry's type, or the TryCast gives
            ''' Nothing.
            ''' </summary>
            Public ReadOnly Property StartTime() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.StartTime),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date))
                End Get
            End Property
                
            ''' <summary>
            ''' The type must be the nullable Date storage property; any other type makes this
            ''' getter return Nothing.
            ''' </summary>
            Public ReadOnly Property EndTime() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date))
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.EndTime),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date)))
                End Get
            End Property
                
            ''' <summary>
            ''' Looked up by the Body entry; a type mismatch gives Nothing rather than an exception.
            ''' </summary>
            Public ReadOnly Property Body() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.Body),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String))
                End Get
            End Property
                
            ''' <summary>
            ''' Looked up by the Location entry, with the same TryCast behaviour as the other
            ''' getters.
            ''' </summary>
            Public ReadOnly Property Location() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.Location),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String))
                End Get
            End Property
                
            ''' <summary>
            ''' Looked up by the MsgID entry; it returns Nothing only when the stored item has
            ''' another type.
            ''' </summary>
            Public ReadOnly Property MsgID() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.MsgID),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String))
                End Get
            End Property
                
            ''' <summary>
            ''' The nullable Integer type here must match the MsgSequence entry.
            ''' </summary>
            Public ReadOnly Property MsgSequence() As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer))
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.MsgSequence),Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer)))
                End Get
            End Property
                
            ''' <summary>
            ''' Unlike the storage getters, this one casts to EntityReferenceProperty, matching the
            ''' reference entry declared for Employee.
            ''' </summary>
            Public ReadOnly Property Employee() As Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.Employee),Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee))
                End Get
            End Property
                
            ''' <summary>
            ''' Casts to the Author reference property type; a storage property type here would
            ''' always give Nothing.
            ''' </summary>
            Public ReadOnly Property Author() As Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author)
                Get
                        Return TryCast(MyBase.GetItem(PropertySetProperties.Author),Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author))
                End Get
            End Property
                
        End Class
        
        ''' <summary>
        ''' One shared entry per property. The name string must equal the property name, and the
        ''' delegate arguments are positional: stub, read-only check, validation, get, set,
        ''' change hook. Reference entries add a core getter before the getter and a refresh
        ''' callback after the setter.
        ''' </summary>
        <EditorBrowsableAttribute(EditorBrowsableState.Never),  _
         GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
         DebuggerNonUserCodeAttribute()>  _
        Friend Class PropertySetProperties
            
            ''' <summary>
            ''' The string "Id" must stay in step with the Id property and IImplementation.Id.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [Id] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer).Entry("Id", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer).Data)(AddressOf _Id_Stub), AddressOf _Id_ComputeIsReadOnly, AddressOf _Id_Validate, AddressOf _Id_GetImplementationValue, AddressOf _Id_SetImplementationValue, AddressOf _Id_OnValueChanged)
            
            ''' <summary>
            ''' For Subject the six callbacks are _Subject_Stub, _Subject_ComputeIsReadOnly,
            ''' _Subject_Validate, _Subject_GetImplementationValue, _Subject_SetImplementationValue
            ''' and _Subject_OnValueChanged. Only the stub and the two value callbacks do any work;
            ''' the others return False or are empty.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [Subject] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry("Subject", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data)(AddressOf _Subject_Stub), AddressOf _Subject_ComputeIsReadOnly, AddressOf _Subject_Validate, AddressOf _Subject_GetImplementationValue, AddressOf _Subject_SetImplementationValue, AddressOf _Subject_OnValueChanged)
            
            ''' <summary>
            ''' Only the StartTime and EndTime entries register validation callbacks that do
            ''' anything.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [StartTime] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date).Entry("StartTime", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date).Data)(AddressOf _StartTime_Stub), AddressOf _StartTime_ComputeIsReadOnly, AddressOf _StartTime_Validate, AddressOf _StartTime_GetImplementationValue, AddressOf _StartTime_SetImplementationValue, AddressOf _StartTime_OnValueChanged)
            
            ''' <summary>
            ''' Uses Nullable(Of Date) for the stub, get and set callbacks alike, so Nothing reaches
            ''' _EndTime_SetImplementationValue as a value to store and is not rejected.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [EndTime] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date)).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date)).Entry("EndTime", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date)).Data)(AddressOf _EndTime_Stub), AddressOf _EndTime_ComputeIsReadOnly, AddressOf _EndTime_Validate, AddressOf _EndTime_GetImplementationValue, AddressOf _EndTime_SetImplementationValue, AddressOf _EndTime_OnValueChanged)
            
            ''' <summary>
            ''' Body entry with the standard six callbacks; its validation and change hooks are both
            ''' empty.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [Body] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry("Body", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data)(AddressOf _Body_Stub), AddressOf _Body_ComputeIsReadOnly, AddressOf _Body_Validate, AddressOf _Body_GetImplementationValue, AddressOf _Body_SetImplementationValue, AddressOf _Body_OnValueChanged)
            
            ''' <summary>
            ''' Location entry, built like Body. The string "Location" must match the property name.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [Location] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry("Location", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data)(AddressOf _Location_Stub), AddressOf _Location_ComputeIsReadOnly, AddressOf _Location_Validate, AddressOf _Location_GetImplementationValue, AddressOf _Location_SetImplementationValue, AddressOf _Location_OnValueChanged)
            
            ''' <summary>
            ''' MsgID entry. The bracketed field name is an escaped identifier, not a different
            ''' name; the entry's string is still "MsgID".
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [MsgID] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Entry("MsgID", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data)(AddressOf _MsgID_Stub), AddressOf _MsgID_ComputeIsReadOnly, AddressOf _MsgID_Validate, AddressOf _MsgID_GetImplementationValue, AddressOf _MsgID_SetImplementationValue, AddressOf _MsgID_OnValueChanged)
            
            ''' <summary>
            ''' MsgSequence entry, typed Nullable(Of Integer) throughout to match the property and
            ''' IImplementation.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [MsgSequence] As Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer)).Entry = New Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer)).Entry("MsgSequence", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer)).Data)(AddressOf _MsgSequence_Stub), AddressOf _MsgSequence_ComputeIsReadOnly, AddressOf _MsgSequence_Validate, AddressOf _MsgSequence_GetImplementationValue, AddressOf _MsgSequence_SetImplementationValue, AddressOf _MsgSequence_OnValueChanged)
            
            ''' <summary>
            ''' Reference entry. The extra core getter exposes the raw implementation object,
            ''' and the refresh callback reloads the related employee.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [Employee] As Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee).Entry = New Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee).Entry("Employee", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee).Data)(AddressOf _Employee_Stub), AddressOf _Employee_ComputeIsReadOnly, AddressOf _Employee_Validate, AddressOf _Employee_GetCoreImplementationValue, AddressOf _Employee_GetImplementationValue, AddressOf _Employee_SetImplementationValue, AddressOf _Employee_Refresh, AddressOf _Employee_OnValueChanged)
            
            ''' <summary>
            ''' Author entry with the same eight callbacks in the same order as Employee, each
            ''' pointing to its Author counterpart.
            ''' </summary>
            <DebuggerBrowsableAttribute(DebuggerBrowsableState.Never)>  _
            Public Shared ReadOnly [Author] As Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author).Entry = New Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author).Entry("Author", New Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author).Data)(AddressOf _Author_Stub), AddressOf _Author_ComputeIsReadOnly, AddressOf _Author_Validate, AddressOf _Author_GetCoreImplementationValue, AddressOf _Author_GetImplementationValue, AddressOf _Author_SetImplementationValue, AddressOf _Author_Refresh, AddressOf _Author_OnValueChanged)
            
            ''' <summary>
            ''' Instances of this class carry nothing; every field and method used by the entries is
            ''' Shared.
            ''' </summary>
            <DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                ' Only the base constructor runs; no shared state is touched here.
                MyBase.New()
                
            End Sub
            
            ''' <summary>
            ''' Hands this instance's storage slot and the saved original value to the framework
            ''' callback.
            ''' </summary>
            Private Shared Sub _Id_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Integer).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                ' The callback receives the details instance, that instance's _Id slot and the
                ' saved original value. This method passes savedOriginalFieldValue on without
                ' reading it.
                callback(instance, instance._Id, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Always False: Id, like every property of this entity, is never read-only.
            ''' </summary>
            Private Shared Function _Id_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                ' The entity argument is never read, so the answer cannot depend on state such as
                ' whether the appointment is new.
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: there is no rule on Id.
            ''' </summary>
            Private Shared Sub _Id_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Reads straight from the implementation object with no conversion, so the Integer
            ''' returned is exactly what IImplementation.Id holds.
            ''' </summary>
            Private Shared Function _Id_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As Integer
                ' ImplementationEntity is the base member typed through IImplementation, so this
                ' is the Id declared in the interface below.
                Return instance.ImplementationEntity.[Id]
            End Function
            
            ''' <summary>
            ''' Writes the key straight through; the Integer range is the only limit, and this class
            ''' checks nothing for uniqueness.
            ''' </summary>
            Private Shared Sub _Id_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As Integer)
                instance.ImplementationEntity.[Id] = value
            End Sub
            
            ''' <summary>
            ''' Empty change hook, so assigning Id starts no follow-up work from this class.
            ''' </summary>
            Private Shared Sub _Id_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Same pattern as _Id_Stub, but it hands over the _Subject slot.
            ''' </summary>
            Private Shared Sub _Subject_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._Subject, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Returns False in every case, whatever the entity holds.
            ''' </summary>
            Private Shared Function _Subject_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty, so Subject never adds a validation error here.
            ''' </summary>
            Private Shared Sub _Subject_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' No conversion on read.
            ''' </summary>
            Private Shared Function _Subject_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As String
                Return instance.ImplementationEntity.Subject
            End Function
            
            ''' <summary>
            ''' The string is assigned as given; Nothing stays Nothing.
            ''' </summary>
            Private Shared Sub _Subject_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As String)
                instance.ImplementationEntity.Subject = value
            End Sub
            
            ''' <summary>
            ''' Empty hook: changing Subject triggers nothing else.
            ''' </summary>
            Private Shared Sub _Subject_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the _StartTime slot; the slot's Date type is what the callback's delegate
            ''' type expects.
            ''' </summary>
            Private Shared Sub _StartTime_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, Date).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._StartTime, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' StartTime can always be edited; nothing here ties editability to the end time or to
            ''' saving.
            ''' </summary>
            Private Shared Function _StartTime_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Forwards to the instance method, so the rule itself stays private on
            ''' Appointment.
            ''' </summary>
            Private Shared Sub _StartTime_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                ' StartTime_Validate is Private on Appointment, yet this Shared method can call it
                ' because a nested class may reach its enclosing class's private members.
                entity.StartTime_Validate(results)
            End Sub
            
            ''' <summary>
            ''' Read path for StartTime.
            ''' </summary>
            Private Shared Function _StartTime_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As Date
                ' No conversion on the way out, so ClearDateTimeKind is applied once for each
                ' write and never on read.
                Return instance.ImplementationEntity.StartTime
            End Function
            
            ''' <summary>
            ''' Every StartTime write made through the entry ends here, which makes this the single
            ''' place where the DateTime reaching the implementation object is prepared.
            ''' </summary>
            Private Shared Sub _StartTime_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As Date)
                ' The implementation entity stores the result of ClearDateTimeKind, not the
                ' DateTime as assigned. EndTime goes through the same call, so both times are
                ' normalised alike before the validators compare them.
                instance.ImplementationEntity.StartTime = Microsoft.LightSwitch.Details.Framework.Base.BusinessDetails(Of Appointment, Appointment.DetailsClass).ClearDateTimeKind(value)
            End Sub
            
            ''' <summary>
            ''' Empty: this hook does not call EndTime_Validate, so nothing here reruns the EndTime
            ''' rule when only StartTime changes.
            ''' </summary>
            Private Shared Sub _StartTime_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the nullable _EndTime slot.
            ''' </summary>
            Private Shared Sub _EndTime_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Date)).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._EndTime, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' EndTime is always editable, even with no StartTime change.
            ''' </summary>
            Private Shared Function _EndTime_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Forwards to the private EndTime rule.
            ''' </summary>
            Private Shared Sub _EndTime_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                ' As with StartTime, the nested class can reach the Private rule on Appointment.
                entity.EndTime_Validate(results)
            End Sub
            
            ''' <summary>
            ''' Read path for the nullable end time.
            ''' </summary>
            Private Shared Function _EndTime_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As System.Nullable(Of Date)
                ' No conversion on read, so a stored Nothing comes back as Nothing.
                Return instance.ImplementationEntity.EndTime
            End Function
            
            ''' <summary>
            ''' Uses the nullable overload of ClearDateTimeKind, so Nothing is handed to it too
            ''' rather than being skipped here.
            ''' </summary>
            Private Shared Sub _EndTime_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As System.Nullable(Of Date))
                ' Same normalisation as StartTime, using the nullable form.
                instance.ImplementationEntity.EndTime = Microsoft.LightSwitch.Details.Framework.Base.BusinessDetails(Of Appointment, Appointment.DetailsClass).ClearDateTimeKind(value)
            End Sub
            
            ''' <summary>
            ''' Empty: changing EndTime does not trigger the StartTime rule from here.
            ''' </summary>
            Private Shared Sub _EndTime_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the _Body slot.
            ''' </summary>
            Private Shared Sub _Body_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._Body, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Always False, like every ComputeIsReadOnly callback in this class.
            ''' </summary>
            Private Shared Function _Body_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: no length or content rule on Body.
            ''' </summary>
            Private Shared Sub _Body_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Returns IImplementation.Body unchanged.
            ''' </summary>
            Private Shared Function _Body_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As String
                Return instance.ImplementationEntity.Body
            End Function
            
            ''' <summary>
            ''' Writes the string exactly as given.
            ''' </summary>
            Private Shared Sub _Body_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As String)
                instance.ImplementationEntity.Body = value
            End Sub
            
            ''' <summary>
            ''' Empty change hook.
            ''' </summary>
            Private Shared Sub _Body_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the _Location slot.
            ''' </summary>
            Private Shared Sub _Location_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._Location, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Never read-only.
            ''' </summary>
            Private Shared Function _Location_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: no rule on Location.
            ''' </summary>
            Private Shared Sub _Location_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Returns IImplementation.Location unchanged.
            ''' </summary>
            Private Shared Function _Location_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As String
                Return instance.ImplementationEntity.Location
            End Function
            
            ''' <summary>
            ''' Writes the string exactly as given.
            ''' </summary>
            Private Shared Sub _Location_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As String)
                instance.ImplementationEntity.Location = value
            End Sub
            
            ''' <summary>
            ''' Empty change hook.
            ''' </summary>
            Private Shared Sub _Location_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the _MsgID slot.
            ''' </summary>
            Private Shared Sub _MsgID_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, String).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._MsgID, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Never read-only, so MsgID can be overwritten after it is set.
            ''' </summary>
            Private Shared Function _MsgID_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: MsgID is neither checked for format nor for duplicates here.
            ''' </summary>
            Private Shared Sub _MsgID_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Returns IImplementation.MsgID unchanged.
            ''' </summary>
            Private Shared Function _MsgID_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As String
                Return instance.ImplementationEntity.MsgID
            End Function
            
            ''' <summary>
            ''' Writes the string exactly as given.
            ''' </summary>
            Private Shared Sub _MsgID_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As String)
                instance.ImplementationEntity.MsgID = value
            End Sub
            
            ''' <summary>
            ''' Empty change hook; a MsgID change leaves MsgSequence as it is.
            ''' </summary>
            Private Shared Sub _MsgID_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the nullable _MsgSequence slot.
            ''' </summary>
            Private Shared Sub _MsgSequence_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityStorageProperty(Of Appointment, Appointment.DetailsClass, System.Nullable(Of Integer)).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._MsgSequence, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Never read-only.
            ''' </summary>
            Private Shared Function _MsgSequence_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: no range on MsgSequence, so values such as -1 or Nothing are both accepted.
            ''' </summary>
            Private Shared Sub _MsgSequence_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Returns the nullable as stored, with no conversion.
            ''' </summary>
            Private Shared Function _MsgSequence_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As System.Nullable(Of Integer)
                Return instance.ImplementationEntity.MsgSequence
            End Function
            
            ''' <summary>
            ''' Copies the nullable straight across; Nothing and 0 stay distinct.
            ''' </summary>
            Private Shared Sub _MsgSequence_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As System.Nullable(Of Integer))
                instance.ImplementationEntity.MsgSequence = value
            End Sub
            
            ''' <summary>
            ''' Empty change hook.
            ''' </summary>
            Private Shared Sub _MsgSequence_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the reference slot _Employee, so the callback receives
            ''' EntityReferenceProperty Data rather than storage Data.
            ''' </summary>
            Private Shared Sub _Employee_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Employee).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._Employee, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' The related employee can always be reassigned; this never locks the link.
            ''' </summary>
            Private Shared Function _Employee_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: an appointment with no employee raises no error from this class.
            ''' </summary>
            Private Shared Sub _Employee_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Returns the related implementation object untyped, as IImplementation stores it.
            ''' </summary>
            Private Shared Function _Employee_GetCoreImplementationValue(ByVal instance As Appointment.DetailsClass) As Microsoft.LightSwitch.Internal.IEntityImplementation
                ' Returns the untyped object from IImplementation.Employee as is; this is the
                ' value the entry exposes as its core getter.
                Return instance.ImplementationEntity.Employee
            End Function
            
            ''' <summary>
            ''' Takes the shared Employee entry and this instance's slot, so the mapping uses
            ''' per-appointment state together with shared metadata.
            ''' </summary>
            Private Shared Function _Employee_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As Employee
                ' Maps the implementation object to the Employee entity, using this instance's
                ' _Employee slot.
                Return instance.GetImplementationValue(Of Employee, Employee.DetailsClass)(PropertySetProperties.Employee, instance._Employee)
            End Function
            
            ''' <summary>
            ''' The lambda's parameter i is the implementation object and ev is the value to store,
            ''' which is not necessarily the Employee entity itself.
            ''' </summary>
            Private Shared Sub _Employee_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As Employee)
                ' The lambda writes the implementation side.
                instance.SetImplementationValue(Of Employee, Employee.DetailsClass)(PropertySetProperties.Employee, instance._Employee, Sub(i, ev) i.Employee = ev, value)
            End Sub
            
            ''' <summary>
            ''' Reuses the shared entry and the same _Employee slot as the get and set callbacks, so
            ''' all three act on one per-instance state.
            ''' </summary>
            Private Shared Sub _Employee_Refresh(ByVal instance As Appointment.DetailsClass)
                ' Reloads the related employee into the _Employee slot.
                instance.RefreshNavigationProperty(Of Employee)(PropertySetProperties.Employee, instance._Employee)
            End Sub
            
            ''' <summary>
            ''' Empty: a new employee link triggers no follow-up here.
            ''' </summary>
            Private Shared Sub _Employee_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
            ''' <summary>
            ''' Passes the _Author reference slot.
            ''' </summary>
            Private Shared Sub _Author_Stub(ByVal callback As Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of Appointment.DetailsClass, Microsoft.LightSwitch.Details.Framework.EntityReferenceProperty(Of Appointment, Appointment.DetailsClass, Author).Data), ByVal instance As Appointment.DetailsClass, ByVal savedOriginalFieldValue As Object)
                callback(instance, instance._Author, savedOriginalFieldValue)
            End Sub
            
            ''' <summary>
            ''' Author links can always be reassigned.
            ''' </summary>
            Private Shared Function _Author_ComputeIsReadOnly(ByVal entity As Appointment) As Boolean
                Return False
            End Function
            
            ''' <summary>
            ''' Empty: no rule requires an author.
            ''' </summary>
            Private Shared Sub _Author_Validate(ByVal entity As Appointment, ByVal results As Microsoft.LightSwitch.EntityValidationResultsBuilder)
                
            End Sub
            
            ''' <summary>
            ''' Returns the related implementation object untyped, as IImplementation stores it.
            ''' </summary>
            Private Shared Function _Author_GetCoreImplementationValue(ByVal instance As Appointment.DetailsClass) As Microsoft.LightSwitch.Internal.IEntityImplementation
                ' Returns IImplementation.Author untyped, for the entry's core getter.
                Return instance.ImplementationEntity.Author
            End Function
            
            ''' <summary>
            ''' Mirrors _Employee_GetImplementationValue, using the Author entry and slot.
            ''' </summary>
            Private Shared Function _Author_GetImplementationValue(ByVal instance As Appointment.DetailsClass) As Author
                ' Maps the implementation object to the Author entity, using this instance's
                ' _Author slot.
                Return instance.GetImplementationValue(Of Author, Author.DetailsClass)(PropertySetProperties.Author, instance._Author)
            End Function
            
            ''' <summary>
            ''' Same pattern as Employee; the lambda assigns i.Author.
            ''' </summary>
            Private Shared Sub _Author_SetImplementationValue(ByVal instance As Appointment.DetailsClass, ByVal value As Author)
                ' The lambda writes the implementation side.
                instance.SetImplementationValue(Of Author, Author.DetailsClass)(PropertySetProperties.Author, instance._Author, Sub(i, ev) i.Author = ev, value)
            End Sub
            
            ''' <summary>
            ''' Uses the Author entry with the _Author slot, matching the get and set callbacks.
            ''' </summary>
            Private Shared Sub _Author_Refresh(ByVal instance As Appointment.DetailsClass)
                ' Reloads the related author into the _Author slot.
                instance.RefreshNavigationProperty(Of Author)(PropertySetProperties.Author, instance._Author)
            End Sub
            
            ''' <summary>
            ''' Empty change hook.
            ''' </summary>
            Private Shared Sub _Author_OnValueChanged(ByVal entity As Appointment)
                
            End Sub
            
        End Class
        
        ''' <summary>
        ''' Contract for the storage object behind the entity. Names and types must match the
        ''' entity's properties, except Employee and Author, which are held as
        ''' IEntityImplementation and converted by the reference entries.
        ''' </summary>
        Public Interface IImplementation
            Inherits Microsoft.LightSwitch.Internal.IEntityImplementation
            
            ''' <summary>
            ''' Its type must stay Integer, because _Id_GetImplementationValue and
            ''' _Id_SetImplementationValue read and write it without conversion.
            ''' </summary>
            Property [Id]() As Integer
            
            ''' <summary>
            ''' Read and written as is by the Subject callbacks.
            ''' </summary>
            Property [Subject]() As String
            
            ''' <summary>
            ''' Receives the ClearDateTimeKind result on every write made through the StartTime
            ''' entry.
            ''' </summary>
            Property [StartTime]() As System.DateTime
            
            ''' <summary>
            ''' Nullable, so the implementation side can hold no end time; writes through the entry
            ''' pass through the nullable ClearDateTimeKind.
            ''' </summary>
            Property [EndTime]() As System.Nullable(Of System.DateTime)
            
            ''' <summary>
            ''' Read and written as is by the Body callbacks.
            ''' </summary>
            Property [Body]() As String
            
            ''' <summary>
            ''' Read and written as is by the Location callbacks.
            ''' </summary>
            Property [Location]() As String
            
            ''' <summary>
            ''' A string on this side too, so no conversion happens between the entity and its
            ''' storage.
            ''' </summary>
            Property [MsgID]() As String
            
            ''' <summary>
            ''' Nullable Integer on both sides, so Nothing survives a write and a later read.
            ''' </summary>
            Property [MsgSequence]() As System.Nullable(Of Integer)
            
            ''' <summary>
            ''' Held untyped; _Employee_GetImplementationValue turns it into an Employee entity.
            ''' </summary>
            Property [Employee]() As Microsoft.LightSwitch.Internal.IEntityImplementation
            
            ''' <summary>
            ''' Held untyped; _Author_GetImplementationValue turns it into an Author entity.
            ''' </summary>
            Property [Author]() As Microsoft.LightSwitch.Internal.IEntityImplementation
            
        End Interface
        
    End Class
    
End Class
