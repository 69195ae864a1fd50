Imports System
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Internal

''' <summary>
''' The employee that an Appointment refers to.
''' </summary>
<System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
Public NotInheritable Class Employee
    Inherits EntityObject(Of Employee, Employee.DetailsClass)

    <DebuggerNonUserCode()>
    Public Sub New()
        ' Makes an employee without an entity set; employees made by an entity set use the other
        ' constructor, through __Employee_CreateNew.
        Me.New(Nothing)
    End Sub

    <DebuggerNonUserCode()>
    Public Sub New(ByVal entitySet As EntitySet(Of Employee))
        MyBase.New(entitySet)
        ' Initialize needs the base constructor done first, as it reads CreatedIn; it attaches a
        ' new DetailsClass and EmployeeImplementation and, when a set exists, adds the employee to
        ' it.
        DetailsClass.Initialize(Me)
    End Sub

    ''' <summary>
    ''' The value is kept in EmployeeImplementation.Id and reached through the shared Id entry's
    ''' callbacks; _Id_ComputeIsReadOnly is False, so setting never raises SetValue's read-only
    ''' error.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return DetailsClass.GetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.Id)
        End Get
        Set(ByVal value As Integer)
            DetailsClass.SetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.Id, value)
        End Set
    End Property

    <DebuggerNonUserCode()>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public NotInheritable Class DetailsClass
        Inherits EntityDetails(Of Employee, Employee.DetailsClass, Employee.DetailsClass.IImplementation, Employee.DetailsClass.PropertySet, EntityCommandSet(Of Employee, Employee.DetailsClass), EntityMethodSet(Of Employee, Employee.DetailsClass))

        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private Shared ReadOnly __EmployeeEntry As EntityDetails(Of Employee, DetailsClass).Entry
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Id As EntityStorageProperty(Of Employee, DetailsClass, Integer).Data

        Shared Sub New()
            ' Creating the entry sets the CreateNew, Created, AllowSaveWithErrors and Validate
            ' members of EntitySet(Of Employee).
            __EmployeeEntry = New EntityDetails(Of Employee, DetailsClass).Entry(AddressOf __Employee_CreateNew, AddressOf __Employee_Created, AddressOf __Employee_AllowSaveWithErrors)
            ' Touching PropertySetProperties.Id forces that class's initializer to run, so the Id
            ' entry exists as soon as DetailsClass is initialized.
            Dim c As EntityStorageProperty(Of Employee, DetailsClass, Integer).Entry = PropertySetProperties.Id
        End Sub

        Private Shared Function __Employee_CreateNew(ByVal es As EntitySet(Of Employee)) As Employee
            Return New Employee(es)
        End Function

        Private Shared Sub __Employee_Created(ByVal e As Employee)
        End Sub

        ''' <summary>
        ''' Registered as the set's AllowSaveWithErrors rule; it answers False for every employee.
        ''' </summary>
        Private Shared Function __Employee_AllowSaveWithErrors(ByVal e As Employee) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Needed by Activator.CreateInstance in Initialize; the base constructor builds the
        ''' property, command and method sets.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Shadows ReadOnly Property Commands() As EntityCommandSet(Of Employee, DetailsClass)
            Get
                Return MyBase.Commands
            End Get
        End Property

        Public Shadows ReadOnly Property Methods() As EntityMethodSet(Of Employee, DetailsClass)
            Get
                Return MyBase.Methods
            End Get
        End Property

        Public Shadows ReadOnly Property Properties() As PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        <DebuggerNonUserCode()>
        Public NotInheritable Class PropertySet
            Inherits EntityPropertySet(Of Employee, DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property Id() As EntityStorageProperty(Of Employee, DetailsClass, Integer)
                Get
                    ' The item comes from the Id entry for the owning details object; TryCast
                    ' yields Nothing instead of an exception on a type mismatch.
                    Return TryCast(MyBase.GetItem(PropertySetProperties.Id), EntityStorageProperty(Of Employee, DetailsClass, Integer))
                End Get
            End Property
        End Class

        <DebuggerNonUserCode()>
        <System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Friend Class PropertySetProperties

            ''' <summary>
            ''' One shared entry for the whole Employee type; its callbacks are what GetValue and
            ''' SetValue end up calling for every employee.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Id As EntityStorageProperty(Of Employee, DetailsClass, Integer).Entry = New EntityStorageProperty(Of Employee, DetailsClass, Integer).Entry("Id", AddressOf _Id_Stub, AddressOf _Id_ComputeIsReadOnly, AddressOf _Id_Validate, AddressOf _Id_GetImplementationValue, AddressOf _Id_SetImplementationValue, AddressOf _Id_OnValueChanged)

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub

            Private Shared Sub _Id_Stub(ByVal c As DetailsCallback(Of DetailsClass, EntityStorageProperty(Of Employee, DetailsClass, Integer).Data), ByVal d As DetailsClass, ByVal sf As Object)
                ' Passes the details object's own _Id field by reference, so the callback may read
                ' or replace it.
                c.Invoke(d, d._Id, sf)
            End Sub

            ''' <summary>
            ''' Id is never read-only, so the check in SetValue always lets the write through.
            ''' </summary>
            Private Shared Function _Id_ComputeIsReadOnly(ByVal e As Employee) As Boolean
                Return False
            End Function

            Private Shared Sub _Id_Validate(ByVal e As Employee, ByVal r As EntityValidationResultsBuilder)
            End Sub

            Private Shared Function _Id_GetImplementationValue(ByVal d As DetailsClass) As Integer
                Return d.ImplementationEntity.Id
            End Function

            Private Shared Sub _Id_SetImplementationValue(ByVal d As DetailsClass, ByVal v As Integer)
                d.ImplementationEntity.Id = v
            End Sub

            Private Shared Sub _Id_OnValueChanged(ByVal e As Employee)
            End Sub
        End Class

        Public Interface IImplementation
            Inherits IEntityImplementation

            ''' <summary>
            ''' EmployeeImplementation fills this role; CreateImplementation looks it up once and
            ''' then reuses the cached type.
            ''' </summary>
            Property Id() As Integer
        End Interface
    End Class

End Class
