' Stand-in for Paxton.Net2.OemClientLibrary (the client of a Net2 access-control server): the
' members GarraRia's TTConnection calls. It reaches no Net2 server: each server address has its
' user records here, in memory, for the life of the process, and it holds no event log.
Namespace Paxton.Net2.OemClientLibrary

    Public Interface IUserView
        ReadOnly Property UserId As Integer
        ReadOnly Property AccessLevelId As Integer
        ReadOnly Property DepartmentId As String
        ReadOnly Property AntiPassbackUser As Boolean
        ReadOnly Property AlarmUser As Boolean
        ReadOnly Property FirstName As String
        ReadOnly Property MiddleName As String
        ReadOnly Property Surname As String
        ReadOnly Property Telephone As String
        ReadOnly Property Extension As String
        ReadOnly Property Fax As String
        ReadOnly Property PIN As String
        ReadOnly Property Picture As String
        ReadOnly Property ActivationDate As Date
        ReadOnly Property ExpiryDate As Date
        ReadOnly Property Active As Boolean
        ReadOnly Property Field14_50 As String
    End Interface

    Public Interface IUsers
        ReadOnly Property UsersList As Dictionary(Of Integer, IUserView)
        ReadOnly Property UsersDataSource As DataSet
    End Interface

    Public Interface IOperators
        Function UsersDictionary() As Dictionary(Of Integer, IUserView)
    End Interface

    Friend Class UserView
        Implements IUserView

        Public Property UserId As Integer Implements IUserView.UserId
        Public Property AccessLevelId As Integer Implements IUserView.AccessLevelId
        Public Property DepartmentId As String Implements IUserView.DepartmentId
        Public Property AntiPassbackUser As Boolean Implements IUserView.AntiPassbackUser
        Public Property AlarmUser As Boolean Implements IUserView.AlarmUser
        Public Property FirstName As String Implements IUserView.FirstName
        Public Property MiddleName As String Implements IUserView.MiddleName
        Public Property Surname As String Implements IUserView.Surname
        Public Property Telephone As String Implements IUserView.Telephone
        Public Property Extension As String Implements IUserView.Extension
        Public Property Fax As String Implements IUserView.Fax
        Public Property PIN As String Implements IUserView.PIN
        Public Property Picture As String Implements IUserView.Picture
        Public Property ActivationDate As Date Implements IUserView.ActivationDate
        Public Property ExpiryDate As Date Implements IUserView.ExpiryDate
        Public Property Active As Boolean Implements IUserView.Active
        Public Property Field14_50 As String = "" Implements IUserView.Field14_50
    End Class

    Friend Class Users
        Implements IUsers, IOperators

        Public Sub New(list As Dictionary(Of Integer, IUserView))
            UsersList = list
            UsersDataSource = New DataSet()
            Dim t As DataTable = UsersDataSource.Tables.Add("UsersEx")
            For Each p In GetType(IUserView).GetProperties()
                t.Columns.Add(p.Name, p.PropertyType)
            Next
            For Each u As IUserView In list.Values
                t.Rows.Add(GetType(IUserView).GetProperties().Select(Function(p) p.GetValue(u)).ToArray())
            Next
        End Sub

        Public ReadOnly Property UsersList As Dictionary(Of Integer, IUserView) Implements IUsers.UsersList
        Public ReadOnly Property UsersDataSource As DataSet Implements IUsers.UsersDataSource

        Public Function UsersDictionary() As Dictionary(Of Integer, IUserView) Implements IOperators.UsersDictionary
            Return UsersList
        End Function
    End Class

    Public Class OemClient
        Private Shared ReadOnly Stores As New Dictionary(Of String, Dictionary(Of Integer, UserView))
        Private ReadOnly mUsers As Dictionary(Of Integer, UserView)

        ''' <summary>Opens the records of the Net2 server at this address and port.</summary>
        Public Sub New(server As String, port As String)
            Dim p As Integer
            If String.IsNullOrEmpty(server) OrElse Not Integer.TryParse(port, p) Then
                LastErrorMessage = "No Net2 server address and port are set."
                mUsers = New Dictionary(Of Integer, UserView)
                Return
            End If
            SyncLock Stores
                Dim key As String = server.ToLowerInvariant() & ":" & p
                If Not Stores.TryGetValue(key, mUsers) Then
                    mUsers = New Dictionary(Of Integer, UserView)
                    Stores.Add(key, mUsers)
                End If
            End SyncLock
        End Sub

        ''' <summary>The last failure's message, Nothing while all went well.</summary>
        Public Property LastErrorMessage As String

        Private Function Snapshot() As Users
            Return New Users(mUsers.ToDictionary(Function(kv) kv.Key, Function(kv) CType(kv.Value, IUserView)))
        End Function

        Public Function GetListOfOperators() As IOperators
            Return Snapshot()
        End Function

        Public Function ViewUserRecords() As IUsers
            Return Snapshot()
        End Function

        ''' <summary>
        ''' The operator's methods when the user id is known and the password is its PIN (the
        ''' stand-in keeps no other secret); Nothing otherwise.
        ''' </summary>
        Public Function AuthenticateUser(userId As String, password As String) As Dictionary(Of String, Integer)
            Dim id As Integer
            Dim u As UserView = Nothing
            If Not Integer.TryParse(userId, id) OrElse Not mUsers.TryGetValue(id, u) OrElse If(u.PIN, "") <> If(password, "") Then
                LastErrorMessage = "Invalid operator or password."
                Return Nothing
            End If
            LastErrorMessage = Nothing
            ' The dictionary is always empty in this stub, so no operator method is listed,
            ' whereas the Net2 client fills it with the methods the operator may call.
            Return New Dictionary(Of String, Integer)
        End Function

        ''' <summary>
        ''' Runs a query on the server's database. The stand-in holds no event log, so the answer
        ''' is one table with no rows.
        ''' </summary>
        Public Function QueryDb(query As String) As DataSet
            Dim ds As New DataSet()
            ds.Tables.Add("Table")
            Return ds
        End Function

        Public Function UpdateUserRecord(userId As Integer, accessLevelId As Integer, departmentId As String, antiPassbackUser As Boolean, alarmUser As Boolean,
                                         firstName As String, middleName As String, surname As String, telephone As String, extension As String,
                                         pin As String, picture As String, activationDate As String, active As Boolean, fax As String,
                                         expiryDate As String, customFields As String()) As Boolean
            Dim u As UserView = Nothing
            If Not mUsers.TryGetValue(userId, u) Then
                LastErrorMessage = "No user " & userId & "."
                Return False
            End If
            Fill(u, accessLevelId, departmentId, antiPassbackUser, alarmUser, firstName, middleName, surname, telephone, extension, pin, picture, activationDate, active, fax, expiryDate, customFields)
            Return True
        End Function

        ''' <summary>Adds a user and returns its id, or -101 when it cannot be added.</summary>
        Public Function AddNewUser(accessLevelId As Integer, departmentId As String, antiPassbackUser As Boolean, alarmUser As Boolean,
                                   firstName As String, middleName As String, surname As String, telephone As String, extension As String,
                                   pin As String, picture As String, activationDate As String, cardNumber As Integer, cardType As Integer,
                                   active As Boolean, fax As String, expiryDate As String, customFields As String()) As Integer
            ' cardNumber and cardType are never stored here, so the new user has no card, whereas
            ' the Net2 client assigns the given card to the user it adds.
            If String.IsNullOrEmpty(firstName) AndAlso String.IsNullOrEmpty(surname) Then
                LastErrorMessage = "A user needs a name."
                Return -101
            End If
            Dim u As New UserView With {.UserId = If(mUsers.Count = 0, 1, mUsers.Keys.Max() + 1)}
            Fill(u, accessLevelId, departmentId, antiPassbackUser, alarmUser, firstName, middleName, surname, telephone, extension, pin, picture, activationDate, active, fax, expiryDate, customFields)
            mUsers.Add(u.UserId, u)
            Return u.UserId
        End Function

        Private Shared Sub Fill(u As UserView, accessLevelId As Integer, departmentId As String, antiPassbackUser As Boolean, alarmUser As Boolean,
                                firstName As String, middleName As String, surname As String, telephone As String, extension As String,
                                pin As String, picture As String, activationDate As String, active As Boolean, fax As String,
                                expiryDate As String, customFields As String())
            ' customFields is ignored, so Field14_50 keeps its empty default, whereas the Net2
            ' client writes the given custom field values to the user record.
            u.AccessLevelId = accessLevelId
            u.DepartmentId = departmentId
            u.AntiPassbackUser = antiPassbackUser
            u.AlarmUser = alarmUser
            u.FirstName = firstName
            u.MiddleName = middleName
            u.Surname = surname
            u.Telephone = telephone
            u.Extension = extension
            u.PIN = pin
            u.Picture = picture
            Date.TryParse(activationDate, u.ActivationDate)
            Date.TryParse(expiryDate, u.ExpiryDate)
            u.Active = active
            u.Fax = fax
        End Sub
    End Class

End Namespace
