' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the framework object the program logs on with.

Imports System.Security.Authentication

Namespace Act.Framework

    ''' <summary>
    ''' The entry point: LogOn reads the database file (anew at each LogOn) and checks the user;
    ''' Contacts, Groups and Activities then answer from what was read.
    ''' </summary>
    Public Class ActFramework

        Private _database As ActDatabase
        Private _user As UserRecord
        Private _contacts As Global.Act.Framework.Contacts.ContactManager
        Private _groups As Global.Act.Framework.Groups.GroupManager
        Private _activities As Global.Act.Framework.Activities.ActivityManager

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Reads the database file and logs the user on. User names are compared without regard to
        ''' case, passwords exactly (Nothing counts as a blank password). Raises on a missing or bad
        ''' file, an unknown user or a wrong password, and is then logged off.
        ''' </summary>
        Public Sub LogOn(ByVal padPath As String, ByVal user As String, ByVal password As String)
            LogOff()

            Dim database = ActDatabase.Load(padPath)

            Dim userName = If(user, "")
            Dim account = database.FindUser(userName)
            If account Is Nothing Then
                Throw New AuthenticationException("""" & userName & """ is not a user of the ACT! database """ & padPath & """.")
            End If
            If Not String.Equals(account.Password, If(password, ""), StringComparison.Ordinal) Then
                Throw New AuthenticationException("The password given for """ & account.Login & """ is wrong.")
            End If

            _database = database
            _user = account
            _contacts = New Global.Act.Framework.Contacts.ContactManager(Me)
            _groups = New Global.Act.Framework.Groups.GroupManager(Me)
            _activities = New Global.Act.Framework.Activities.ActivityManager(Me)
        End Sub

        Public ReadOnly Property IsLoggedOn As Boolean
            Get
                Return _database IsNot Nothing
            End Get
        End Property

        ''' <summary>Never raises, whether logged on or not.</summary>
        Public Sub LogOff()
            _database = Nothing
            _user = Nothing
            _contacts = Nothing
            _groups = Nothing
            _activities = Nothing
        End Sub

        Public ReadOnly Property Contacts As Global.Act.Framework.Contacts.ContactManager
            Get
                CheckLoggedOn()
                Return _contacts
            End Get
        End Property

        Public ReadOnly Property Groups As Global.Act.Framework.Groups.GroupManager
            Get
                CheckLoggedOn()
                Return _groups
            End Get
        End Property

        Public ReadOnly Property Activities As Global.Act.Framework.Activities.ActivityManager
            Get
                CheckLoggedOn()
                Return _activities
            End Get
        End Property

        ''' <summary>The database read at LogOn; raises when logged off.</summary>
        Friend ReadOnly Property Database As ActDatabase
            Get
                CheckLoggedOn()
                Return _database
            End Get
        End Property

        ''' <summary>The logged-on user; raises when logged off.</summary>
        Friend ReadOnly Property CurrentUser As UserRecord
            Get
                CheckLoggedOn()
                Return _user
            End Get
        End Property

        Private Sub CheckLoggedOn()
            If _database Is Nothing Then
                Throw New InvalidOperationException("Not logged on to an ACT! database: call LogOn first.")
            End If
        End Sub

    End Class

End Namespace
