Imports Microsoft.LightSwitch.Internal

' The objects that hold the entities' values: the runtime makes one for each entity, of the class
' that implements the entity's DetailsClass.IImplementation.

Friend Module Relations
    ''' <summary>
    ''' Points a reference at its new target, moving the owner out of the former target's
    ''' collection and into the new one's, so that both ends of the relation stay in step.
    ''' </summary>
    Friend Sub SetReference(Of TTarget As Class, TOwner)(owner As TOwner, ByRef target As TTarget, value As IEntityImplementation, collection As Func(Of TTarget, List(Of TOwner)))
        ' The owner is dropped from the old target's list first, or it would stay listed under
        ' both targets.
        If target IsNot Nothing Then collection(target).Remove(owner)
        ' DirectCast turns Nothing into Nothing, which clears the reference, and throws
        ' InvalidCastException if value is some other implementation class.
        target = DirectCast(value, TTarget)
        ' Example: moving a book from Smith to Jones removes it from Smith's BookList and appends
        ' it to Jones's; setting the same author again removes and re-adds it, so it is never
        ' listed twice but moves to the end.
        If target IsNot Nothing Then collection(target).Add(owner)
    End Sub
End Module

Public NotInheritable Class AuthorImplementation
    Implements Author.DetailsClass.IImplementation

    ''' <summary>
    ''' Filled only by the Author setters of BookImplementation and AppointmentImplementation
    ''' through SetReference, never directly.
    ''' </summary>
    Friend ReadOnly BookList As New List(Of BookImplementation)
    Friend ReadOnly AppointmentList As New List(Of AppointmentImplementation)

    Public Property Id As Integer Implements Author.DetailsClass.IImplementation.Id
    Public Property FirstName As String Implements Author.DetailsClass.IImplementation.FirstName
    Public Property LastName As String Implements Author.DetailsClass.IImplementation.LastName
    Public Property Email As String Implements Author.DetailsClass.IImplementation.Email
    Public Property PhoneNumber As String Implements Author.DetailsClass.IImplementation.PhoneNumber

    Public ReadOnly Property Books As IEnumerable Implements Author.DetailsClass.IImplementation.Books
        Get
            ' Returns the live list rather than a copy, so readers see later reference changes.
            Return BookList
        End Get
    End Property

    Public ReadOnly Property Appointments As IEnumerable Implements Author.DetailsClass.IImplementation.Appointments
        Get
            Return AppointmentList
        End Get
    End Property
End Class

Public NotInheritable Class BookImplementation
    Implements Book.DetailsClass.IImplementation

    Private authorValue As AuthorImplementation
    Friend ReadOnly BookReviewList As New List(Of BookReviewImplementation)

    Public Property Id As Integer Implements Book.DetailsClass.IImplementation.Id
    Public Property Title As String Implements Book.DetailsClass.IImplementation.Title
    Public Property Description As String Implements Book.DetailsClass.IImplementation.Description
    Public Property FrontCoverThumbnail As Byte() Implements Book.DetailsClass.IImplementation.FrontCoverThumbnail
    Public Property PublicationDate As Date Implements Book.DetailsClass.IImplementation.PublicationDate
    Public Property Price As Decimal Implements Book.DetailsClass.IImplementation.Price
    Public Property Category As Short Implements Book.DetailsClass.IImplementation.Category

    ''' <summary>
    ''' Holds the target as an AuthorImplementation; the runtime's SetImplementationValue passes the
    ''' Author entity's implementation object, or Nothing to clear the reference.
    ''' </summary>
    Public Property Author As IEntityImplementation Implements Book.DetailsClass.IImplementation.Author
        Get
            Return authorValue
        End Get
        Set(value As IEntityImplementation)
            SetReference(Me, authorValue, value, Function(author) author.BookList)
        End Set
    End Property

    Public ReadOnly Property BookReviews As IEnumerable Implements Book.DetailsClass.IImplementation.BookReviews
        Get
            Return BookReviewList
        End Get
    End Property
End Class

Public NotInheritable Class AppointmentImplementation
    Implements Appointment.DetailsClass.IImplementation

    Private authorValue As AuthorImplementation

    Public Property Id As Integer Implements Appointment.DetailsClass.IImplementation.Id
    Public Property Subject As String Implements Appointment.DetailsClass.IImplementation.Subject
    Public Property StartTime As Date Implements Appointment.DetailsClass.IImplementation.StartTime
    ''' <summary>
    ''' Nullable, so an appointment may have no end time at all.
    ''' </summary>
    Public Property EndTime As Date? Implements Appointment.DetailsClass.IImplementation.EndTime
    Public Property Body As String Implements Appointment.DetailsClass.IImplementation.Body
    Public Property Location As String Implements Appointment.DetailsClass.IImplementation.Location
    Public Property MsgID As String Implements Appointment.DetailsClass.IImplementation.MsgID
    Public Property MsgSequence As Integer? Implements Appointment.DetailsClass.IImplementation.MsgSequence
    ''' <summary>
    ''' A plain reference with no list on the Employee side, unlike Author.
    ''' </summary>
    Public Property Employee As IEntityImplementation Implements Appointment.DetailsClass.IImplementation.Employee

    ''' <summary>
    ''' Keeps the author's AppointmentList in step in the same way that Book's Author keeps
    ''' BookList.
    ''' </summary>
    Public Property Author As IEntityImplementation Implements Appointment.DetailsClass.IImplementation.Author
        Get
            Return authorValue
        End Get
        Set(value As IEntityImplementation)
            SetReference(Me, authorValue, value, Function(author) author.AppointmentList)
        End Set
    End Property
End Class

Public NotInheritable Class EmployeeImplementation
    Implements Employee.DetailsClass.IImplementation

    Public Property Id As Integer Implements Employee.DetailsClass.IImplementation.Id
End Class

Public NotInheritable Class BookReviewImplementation
    Implements BookReview.DetailsClass.IImplementation

    Private bookValue As BookImplementation

    Public Property Id As Integer Implements BookReview.DetailsClass.IImplementation.Id

    ''' <summary>
    ''' Setting Book moves the review between the old and the new book's BookReviewList.
    ''' </summary>
    Public Property Book As IEntityImplementation Implements BookReview.DetailsClass.IImplementation.Book
        Get
            Return bookValue
        End Get
        Set(value As IEntityImplementation)
            SetReference(Me, bookValue, value, Function(book) book.BookReviewList)
        End Set
    End Property
End Class
