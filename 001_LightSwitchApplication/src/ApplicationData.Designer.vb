<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Public Class ApplicationData
    Inherits Global.Microsoft.LightSwitch.Framework.Base.DataService(Of ApplicationData, ApplicationData.DetailsClass)

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property Authors() As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Global.LightSwitchApplication.Author)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of ApplicationData, DetailsClass).GetValue(Of Global.LightSwitchApplication.Author)(Me, DetailsClass.PropertySetProperties.Authors)
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property Books() As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Global.LightSwitchApplication.Book)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of ApplicationData, DetailsClass).GetValue(Of Global.LightSwitchApplication.Book)(Me, DetailsClass.PropertySetProperties.Books)
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property Appointments() As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Global.LightSwitchApplication.Appointment)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of ApplicationData, DetailsClass).GetValue(Of Global.LightSwitchApplication.Appointment)(Me, DetailsClass.PropertySetProperties.Appointments)
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property Employees() As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Global.LightSwitchApplication.Employee)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of ApplicationData, DetailsClass).GetValue(Of Global.LightSwitchApplication.Employee)(Me, DetailsClass.PropertySetProperties.Employees)
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> _
    Public ReadOnly Property BookReviews() As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Global.LightSwitchApplication.BookReview)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of ApplicationData, DetailsClass).GetValue(Of Global.LightSwitchApplication.BookReview)(Me, DetailsClass.PropertySetProperties.BookReviews)
        End Get
    End Property

#Region "ApplicationData Entities"

    ''' <summary>
    ''' Gets the Authors entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Authors entities that match the specified value or null if no entity match.</returns>
    Public Function Authors_Single(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Author
        Return Me.Details.Methods.Authors_Single.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Authors entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Authors entities that match the specified value or null if no entity match.</returns>
    Public Function Authors_SingleOrDefault(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Author
        Return Me.Details.Methods.Authors_SingleOrDefault.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Books entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Books entities that match the specified value or null if no entity match.</returns>
    Public Function Books_Single(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Book
        Return Me.Details.Methods.Books_Single.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Books entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Books entities that match the specified value or null if no entity match.</returns>
    Public Function Books_SingleOrDefault(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Book
        Return Me.Details.Methods.Books_SingleOrDefault.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Appointments entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Appointments entities that match the specified value or null if no entity match.</returns>
    Public Function Appointments_Single(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Appointment
        Return Me.Details.Methods.Appointments_Single.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Appointments entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Appointments entities that match the specified value or null if no entity match.</returns>
    Public Function Appointments_SingleOrDefault(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Appointment
        Return Me.Details.Methods.Appointments_SingleOrDefault.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Employees entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Employees entities that match the specified value or null if no entity match.</returns>
    Public Function Employees_Single(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Employee
        Return Me.Details.Methods.Employees_Single.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the Employees entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The Employees entities that match the specified value or null if no entity match.</returns>
    Public Function Employees_SingleOrDefault(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.Employee
        Return Me.Details.Methods.Employees_SingleOrDefault.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the BookReviews entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The BookReviews entities that match the specified value or null if no entity match.</returns>
    Public Function BookReviews_Single(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.BookReview
        Return Me.Details.Methods.BookReviews_Single.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the BookReviews entities that match the specified parameter values.
    ''' </summary>
    ''' <param name="Id">Null to disable the filter on 'Id', or the value used to </param>
    ''' <returns>The BookReviews entities that match the specified value or null if no entity match.</returns>
    Public Function BookReviews_SingleOrDefault(ByVal Id As Global.System.Nullable(Of Integer)) As Global.LightSwitchApplication.BookReview
        Return Me.Details.Methods.BookReviews_SingleOrDefault.CreateInvocation(Id).Execute
    End Function

    ''' <summary>
    ''' Gets the SortedBooks entities.
    ''' </summary>
    ''' <returns>The SortedBooks entities.</returns>
    Public Function SortedBooks() As Global.Microsoft.LightSwitch.IDataServiceQueryable(Of Global.LightSwitchApplication.Book)
        Return Me.Details.Methods.SortedBooks.CreateInvocation.Execute
    End Function

    ''' <summary>
    ''' Gets the SortedAuthors entities.
    ''' </summary>
    ''' <returns>The SortedAuthors entities.</returns>
    Public Function SortedAuthors() As Global.Microsoft.LightSwitch.IDataServiceQueryable(Of Global.LightSwitchApplication.Author)
        Return Me.Details.Methods.SortedAuthors.CreateInvocation.Execute
    End Function

    ''' <summary>
    ''' Gets the LightSwitchBooks entities.
    ''' </summary>
    ''' <returns>The LightSwitchBooks entities.</returns>
    Public Function LightSwitchBooks() As Global.Microsoft.LightSwitch.IDataServiceQueryable(Of Global.LightSwitchApplication.Book)
        Return Me.Details.Methods.LightSwitchBooks.CreateInvocation.Execute
    End Function

#End Region

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public NotInheritable Class DetailsClass
        Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of ApplicationData, DetailsClass, DetailsClass.PropertySet, DetailsClass.MethodSet)

        Shared Sub New()
            Dim c As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry = DetailsClass.MethodSetProperties.Authors_Single
            Dim d As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry = DetailsClass.PropertySetProperties.Authors
        End Sub

        Public Shadows ReadOnly Property Methods() As MethodSet
            Get
                Return MyBase.Methods
            End Get
        End Property

        Public Shadows ReadOnly Property Properties() As PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

#Region "Property Bag"

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
         Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class PropertySet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataServicePropertySet(Of ApplicationData, DetailsClass)

            Public ReadOnly Property Authors() As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author)
                Get
                    Return Me.GetItem(DetailsClass.PropertySetProperties.Authors)
                End Get
            End Property

            Public ReadOnly Property Books() As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book)
                Get
                    Return Me.GetItem(DetailsClass.PropertySetProperties.Books)
                End Get
            End Property

            Public ReadOnly Property Appointments() As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment)
                Get
                    Return Me.GetItem(DetailsClass.PropertySetProperties.Appointments)
                End Get
            End Property

            Public ReadOnly Property Employees() As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee)
                Get
                    Return Me.GetItem(DetailsClass.PropertySetProperties.Employees)
                End Get
            End Property

            Public ReadOnly Property BookReviews() As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview)
                Get
                    Return Me.GetItem(DetailsClass.PropertySetProperties.BookReviews)
                End Get
            End Property
        End Class

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
         Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class MethodSet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceMethodSet(Of ApplicationData, DetailsClass)

            Public ReadOnly Property Authors_Single() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Authors_Single), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author))
                End Get
            End Property

            Public ReadOnly Property Authors_SingleOrDefault() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Authors_SingleOrDefault), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author))
                End Get
            End Property

            Public ReadOnly Property Books_Single() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Books_Single), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book))
                End Get
            End Property

            Public ReadOnly Property Books_SingleOrDefault() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Books_SingleOrDefault), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book))
                End Get
            End Property

            Public ReadOnly Property Appointments_Single() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Appointments_Single), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment))
                End Get
            End Property

            Public ReadOnly Property Appointments_SingleOrDefault() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Appointments_SingleOrDefault), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment))
                End Get
            End Property

            Public ReadOnly Property Employees_Single() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Employees_Single), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee))
                End Get
            End Property

            Public ReadOnly Property Employees_SingleOrDefault() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Employees_SingleOrDefault), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee))
                End Get
            End Property

            Public ReadOnly Property BookReviews_Single() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.BookReviews_Single), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview))
                End Get
            End Property

            Public ReadOnly Property BookReviews_SingleOrDefault() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.BookReviews_SingleOrDefault), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview))
                End Get
            End Property

            Public ReadOnly Property SortedBooks() As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.SortedBooks), Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book))
                End Get
            End Property

            Public ReadOnly Property SortedAuthors() As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.SortedAuthors), Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author))
                End Get
            End Property

            Public ReadOnly Property LightSwitchBooks() As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.LightSwitchBooks), Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book))
                End Get
            End Property
        End Class

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
         Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend Class PropertySetProperties
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Authors As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry("Authors", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data)(AddressOf _Authors_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Books As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry("Books", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data)(AddressOf _Books_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Appointments As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Entry("Appointments", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data)(AddressOf _Appointments_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Employees As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Entry("Employees", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data)(AddressOf _Employees_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly BookReviews As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Entry("BookReviews", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data)(AddressOf _BookReviews_Stub))

            Private Shared Sub _Authors_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Authors, sf)
            End Sub

            Private Shared Sub _Books_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Books, sf)
            End Sub

            Private Shared Sub _Appointments_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Appointments, sf)
            End Sub

            Private Shared Sub _Employees_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Employees, sf)
            End Sub

            Private Shared Sub _BookReviews_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._BookReviews, sf)
            End Sub
        End Class

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"), _
         Global.System.ComponentModel.EditorBrowsable(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend Class MethodSetProperties
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Authors_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry("Authors_Single", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data)(AddressOf _Authors_Single_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Authors_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry("Authors_SingleOrDefault", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data)(AddressOf _Authors_SingleOrDefault_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Books_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry("Books_Single", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data)(AddressOf _Books_Single_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Books_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry("Books_SingleOrDefault", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data)(AddressOf _Books_SingleOrDefault_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Appointments_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Entry("Appointments_Single", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data)(AddressOf _Appointments_Single_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Appointments_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Entry("Appointments_SingleOrDefault", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data)(AddressOf _Appointments_SingleOrDefault_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Employees_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Entry("Employees_Single", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data)(AddressOf _Employees_Single_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly Employees_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Entry("Employees_SingleOrDefault", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data)(AddressOf _Employees_SingleOrDefault_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly BookReviews_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Entry("BookReviews_Single", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data)(AddressOf _BookReviews_Single_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly BookReviews_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Entry("BookReviews_SingleOrDefault", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data)(AddressOf _BookReviews_SingleOrDefault_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly SortedBooks As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry("SortedBooks", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data)(AddressOf _SortedBooks_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly SortedAuthors As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Entry("SortedAuthors", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data)(AddressOf _SortedAuthors_Stub))
            <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
            Public Shared ReadOnly LightSwitchBooks As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry =
                New Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Entry("LightSwitchBooks", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data)(AddressOf _LightSwitchBooks_Stub))

            Private Shared Sub _Authors_Single_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Authors_Single, sf)
            End Sub

            Private Shared Sub _Authors_SingleOrDefault_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Authors_SingleOrDefault, sf)
            End Sub

            Private Shared Sub _Books_Single_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Books_Single, sf)
            End Sub

            Private Shared Sub _Books_SingleOrDefault_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Books_SingleOrDefault, sf)
            End Sub

            Private Shared Sub _Appointments_Single_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Appointments_Single, sf)
            End Sub

            Private Shared Sub _Appointments_SingleOrDefault_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Appointments_SingleOrDefault, sf)
            End Sub

            Private Shared Sub _Employees_Single_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Employees_Single, sf)
            End Sub

            Private Shared Sub _Employees_SingleOrDefault_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._Employees_SingleOrDefault, sf)
            End Sub

            Private Shared Sub _BookReviews_Single_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._BookReviews_Single, sf)
            End Sub

            Private Shared Sub _BookReviews_SingleOrDefault_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._BookReviews_SingleOrDefault, sf)
            End Sub

            Private Shared Sub _SortedBooks_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._SortedBooks, sf)
            End Sub

            Private Shared Sub _SortedAuthors_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._SortedAuthors, sf)
            End Sub

            Private Shared Sub _LightSwitchBooks_Stub(ByVal c As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data), ByVal d As DetailsClass, ByVal sf As Object)
                c.Invoke(d, d._LightSwitchBooks, sf)
            End Sub
        End Class

        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Authors As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Books As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Appointments As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Employees As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _BookReviews As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Authors_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Authors_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Books_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Books_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Appointments_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Appointments_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Appointment).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Employees_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _Employees_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Employee).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _BookReviews_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _BookReviews_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.BookReview).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SortedBooks As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _SortedAuthors As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Author).Data
        <Global.System.Diagnostics.DebuggerBrowsable(Global.System.Diagnostics.DebuggerBrowsableState.Never)> _
        Private _LightSwitchBooks As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of ApplicationData, DetailsClass, Global.LightSwitchApplication.Book).Data

#End Region

    End Class

End Class
