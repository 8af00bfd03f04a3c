' Reads users and user groups from the archive's database and wraps them in UserDetails and
' UserGroup objects. Admin sends every query through _archive.Cache.Database on the Archive it is
' given. GetUserDetailsList first loads the full group list. Then, for each user row, it parses
' the group-id and flag columns, resolves the ids against that list and builds a UserDetails.
' UserDetails keeps the Archive so its EmailAddress setter can write back, while UserGroup holds
' only in-memory state guarded by its read-only flag.
Imports TelvoTra.Data

Namespace TelvoTra
Public Class Admin

    ''' <summary>
    ''' Archive whose Cache.Database serves every query here; it is set once by the Friend
    ''' constructor.
    ''' </summary>
    Private _archive As Archive
    Friend Sub New(ByVal archive As Archive)
        _archive = archive
    End Sub


    ''' <summary>
    ''' Returns column 1 of each row of GetUsersQuery01. When the indexing database is not loaded it
    ''' logs and returns an empty list, so callers never get Nothing.
    ''' </summary>
    Public Function GetUserNames() As List(Of String)
        Dim userNames As New List(Of String)
        If _archive.Cache.Database.IsIndexingDBLoaded Then
            Using userReader As IDataReader = _archive.Cache.Database.RunQuery(GlobalQueryEnum.GetUsersQuery01)
                While (userReader.Read())
                    Dim username As String = DataReaderHelpers.ReadStringOrEmpty(1, userReader)
                    userNames.Add(username)
                End While
            End Using
        Else
            AppLog2.Log.LogMessage(1, "Database access error")
        End If
        Return userNames
    End Function

    ''' <summary>
    ''' Always starts with a synthetic group 0 named Public, then appends one group per row of
    ''' GetUserGroups01 (column 0 id, column 1 name). Every group here is built read-only, so
    ''' setting GroupName on any of them throws. Unlike GetUserNames, this does not check
    ''' IsIndexingDBLoaded first.
    ''' </summary>
    Public Function GetUserGroups() As List(Of UserGroup)
        Dim retList As New List(Of UserGroup)
        retList.Add(New UserGroup(0, "Public", deleteFlag:=True))

        Using userReader As IDataReader = _archive.Cache.Database.RunQuery(GlobalQueryEnum.GetUserGroups01)
            While (userReader.Read())
                retList.Add(New UserGroup(DataReaderHelpers.ReadInt32Value(0, userReader), DataReaderHelpers.ReadStringOrEmpty(1, userReader), deleteFlag:=True))
            End While
        End Using

        Return retList
    End Function

    ''' <summary>
    ''' Resolves group ids to the matching objects in userGroupsAll, keeping the order of ids and
    ''' skipping unknown ids; e.g. ids {7, 0, 99} with groups 0 and 7 known gives [group 7, Public].
    ''' An empty ids list returns an empty list without building the lookup.
    ''' </summary>
    Private Function GetUserGroups(ByVal ids As List(Of Integer), ByVal userGroupsAll As List(Of UserGroup)) As List(Of UserGroup)

        Dim retGroups As New List(Of UserGroup)
        If ids.Count > 0 Then
            ' Dictionary.Add throws on a repeated GroupId, so userGroupsAll must hold each id
            ' once, including the synthetic 0.
            Dim groupsById As New Dictionary(Of Integer, UserGroup)
            For Each ug As UserGroup In userGroupsAll
                groupsById.Add(ug.GroupId, ug)
            Next

            Dim currentUg As UserGroup = Nothing
            For Each gid As Integer In ids
                currentUg = Nothing
                If groupsById.TryGetValue(gid, currentUg) Then
                    retGroups.Add(currentUg)
                End If
            Next

        End If

        Return retGroups
    End Function

    ''' <summary>
    ''' Id 0 never touches the database and gives a fresh read-only Public group. Any other id gives
    ''' an editable group named from column 1 of the first row. It gives Nothing when no row matches
    ''' or the query throws, and the error is logged.
    ''' </summary>
    Public Function GetUserGroup(ByVal nGroupId As Integer) As UserGroup
        Try
            If (nGroupId = 0) Then
                Return New UserGroup(0, "Public", deleteFlag:=True)
            End If

            Using userReader As IDataReader = _archive.Cache.Database.RunQuery(GlobalQueryEnum.GetUserGroups02, nGroupId.ToString)
                If (userReader.Read()) Then
                    Return New UserGroup(nGroupId, DataReaderHelpers.ReadStringOrEmpty(1, userReader), deleteFlag:=False)
                End If
            End Using

        Catch ex As Exception
            AppLog2.Log.LogMessage(1, "Error occured getting user group: '{0}' as '{1}'", nGroupId, ex.ToString)
        End Try

        Return Nothing

    End Function

    Public Function GetUserDetails() As List(Of UserDetails)
        ' An empty name makes GetUserDetailsList select all users.
        Return GetUserDetailsList(String.Empty)
    End Function
    ''' <summary>
    ''' Returns the first match from GetUserDetailsList, or Nothing when none is found or the lookup
    ''' failed.
    ''' </summary>
    Public Function GetUserDetails(ByVal sUserName As String) As UserDetails
        Dim usersList As List(Of UserDetails) = GetUserDetailsList(sUserName)
        If (usersList Is Nothing OrElse usersList.Count = 0) Then
            Return Nothing
        Else
            Return usersList.Item(0)
        End If
    End Function
    ''' <summary>
    ''' Picks the query by state. With the indexing database loaded, an empty name lists all users
    ''' (UsersQuery02) and any other name looks up that user (UsersQuery01). Without it, only a name
    ''' equal to Database.UserName can be looked up; any other case logs an error and returns an
    ''' empty list.
    ''' </summary>
    Private Function GetUserDetailsList(ByVal sUserName As String) As List(Of UserDetails)

        Dim _ud As UserDetails = Nothing
        Dim _users As New List(Of UserDetails)

        Dim _ignoreIpAdd As Boolean = False
        Dim _ignoreMacAdd As Boolean = False

        Dim _appLicenseLockIpAddress As String = String.Empty
        Dim _appLicenseLockHostName As String = String.Empty

        Dim _appLicenseIsLocked As Boolean = False
        Dim _bIsAdmin As Boolean = False
        Dim _userReader As IDataReader = Nothing
        Try
            ' Groups are loaded once, before the user query, and reused to resolve every row's
            ' group ids.
            Dim userGroupsAll As List(Of UserGroup) = GetUserGroups()
            If (_archive.Cache.Database.IsIndexingDBLoaded) Then
                If (String.IsNullOrEmpty(sUserName)) Then
                    _userReader = _archive.Cache.Database.RunQuery(GlobalQueryEnum.UsersQuery02)
                Else
                    _userReader = _archive.Cache.Database.RunQuery(GlobalQueryEnum.UsersQuery01, sUserName)
                End If
            ElseIf (sUserName.Equals(_archive.Cache.Database.UserName)) Then
                _userReader = _archive.Cache.Database.RunQuery(GlobalQueryEnum.UsersQuery01, sUserName)
            Else
                AppLog2.Log.LogMessage(1, "Database access error")
            End If

            If (_userReader IsNot Nothing) Then

                ' sUserName is overwritten with each row's name, so a logged error names the last
                ' row read.
                While (_userReader.Read())
                    Dim id As Integer = DataReaderHelpers.ReadInt32Value(0, _userReader)
                    sUserName = DataReaderHelpers.ReadStringOrEmpty(1, _userReader)
                    Dim sEmail As String = DataReaderHelpers.ReadStringOrEmpty(3, _userReader)
                    ' Column 4 is decoded by GroupParser together with the row id from column 0.
                    Dim _userGroupIds As List(Of Integer) = GroupParser.GetUserGroupIds(DataReaderHelpers.ReadInt32Value(0, _userReader), DataReaderHelpers.ReadStringOrEmpty(4, _userReader), _appLicenseLockIpAddress)
                    Dim _userGroups As List(Of UserGroup) = GetUserGroups(_userGroupIds, userGroupsAll)
                    ' A user counts as administrator when group id 0 appears in the parsed list,
                    ' the same id GetUserGroups gives the synthetic Public group.
                    _bIsAdmin = _userGroupIds.Contains(0)
                    ' Column 10 is parsed into _ignoreIpAdd and _ignoreMacAdd, and column 8
                    ' (below) into _appLicenseIsLocked and _appLicenseLockHostName.
                    FlagParser.GetIgnoreAppLockDetails(DataReaderHelpers.ReadStringOrEmpty(10, _userReader), sUserName, _ignoreIpAdd, _ignoreMacAdd)
                    Dim _webSession As String = DataReaderHelpers.ReadStringOrEmpty(9, _userReader)
                    Dim _lockIpAddress As String = DataReaderHelpers.ReadStringOrEmpty(7, _userReader)
                    Dim _lockUserName As String = DataReaderHelpers.ReadStringOrEmpty(5, _userReader)
                    Dim _lockHostName As String = DataReaderHelpers.ReadStringOrEmpty(6, _userReader)

                    FlagParser.GetAppLicenseLockDetails(sUserName, DataReaderHelpers.ReadStringOrEmpty(8, _userReader), _appLicenseIsLocked, _appLicenseLockHostName)

                    ' Arguments are positional. _ignoreIpAdd becomes HasAppLicense and
                    ' _ignoreMacAdd becomes HasWebLicense. Columns 7, 5 and 6 feed
                    ' AppLicenseLock's address, user name and host name, and _appLicenseIsLocked
                    ' becomes AppLicenseLock.OCRInUse. Every user starts writable.
                    _ud = New UserDetails(_archive, id, sUserName, sEmail, _ignoreIpAdd, _ignoreMacAdd, _webSession, _lockIpAddress, _lockUserName, _lockHostName, _appLicenseIsLocked, _userGroups, _bIsAdmin, False)

                    _users.Add(_ud)
                End While
            End If

        Catch ex As Exception
            ' Users added before the failure stay in the returned list, so a partial list is
            ' possible.
            AppLog2.Log.LogMessage(1, "Error occured getting user details for user: '{0}' as '{1}'", sUserName, ex.ToString)
        Finally
            ' The reader is opened outside a Using block, so it is closed and disposed here
            ' whichever branch ran, including after an exception.
            If (Not _userReader Is Nothing) Then
                If (Not _userReader.IsClosed) Then
                    _userReader.Close()
                End If
                _userReader.Dispose()
            End If
        End Try

        Return _users

    End Function

    ''' <summary>
    ''' Snapshot of one user row; only EmailAddress writes back to the database, and only while the
    ''' object is not read-only.
    ''' </summary>
    Public Class UserDetails

        Private _archive As Archive
        Private _userId As Integer
        Private _username As String
        Private _email As String
        Private _bHasAppLicense As Boolean
        Private _bHasWebLicense As Boolean
        Private _webSession As String
        Private _userGroups As List(Of UserGroup)
        Private _bIsAdmin As Boolean

        Private _appLicenseLock As AppLicenseLockDetails = Nothing
        ''' <summary>
        ''' When True, the EmailAddress setter throws instead of writing; GetUserDetailsList always
        ''' creates users with False, and SetReadOnly changes it.
        ''' </summary>
        Private _readOnly As Boolean

        Friend Sub New(ByVal doc As Archive, ByVal nId As Integer, ByVal username As String, ByVal email As String, ByVal bAppLicense As Boolean, ByVal bWebLicense As Boolean, ByVal webSession As String, ByVal appLicenseLockAddress As String, ByVal appLicenseLockUserName As String, ByVal appLicenseLockHostname As String, ByVal bOcrInUse As Boolean, ByVal userGroups As List(Of UserGroup), ByVal bAdmin As Boolean, ByVal isReadOnly As Boolean)
            Init(doc, nId, username, email, bAppLicense, bWebLicense, webSession, appLicenseLockAddress, appLicenseLockUserName, appLicenseLockHostname, bOcrInUse, userGroups, bAdmin)
            _readOnly = isReadOnly
        End Sub

        Public ReadOnly Property UserName() As String
            Get
                Return _username
            End Get
        End Property

        ''' <summary>
        ''' Returns the same list instance passed to the constructor, so changes made by a caller
        ''' are seen by this object.
        ''' </summary>
        Public ReadOnly Property UserGroups() As List(Of UserGroup)
            Get
                Return _userGroups
            End Get
        End Property
        Public ReadOnly Property IsAdministrator() As Boolean
            Get
                Return _bIsAdmin
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return _readOnly
            End Get
        End Property

        Public Property EmailAddress() As String
            Get
                Return _email
            End Get
            Set(ByVal value As String)

                ' The read-only check comes first, so no query runs for a locked user.
                If (_readOnly) Then
                    Throw New ApplicationException("Cannot modify this user")
                End If

                ' The cached value changes only when exactly one row was updated. Any other count
                ' is logged and the old email is kept, while an exception from ExecuteNonQuery
                ' propagates to the caller.
                If (_archive.Cache.Database.ExecuteNonQuery(GlobalNonQueryEnum.UpdateUserEmail01, _username, value) = 1) Then
                    _email = value
                Else
                    AppLog2.Log.LogMessage(1, "Error updating email address for '{0}'", _username)
                End If

            End Set
        End Property

        ''' <summary>
        ''' Init always builds this object, so it is never Nothing on a constructed user.
        ''' </summary>
        Public ReadOnly Property AppLicenseLock() As AppLicenseLockDetails
            Get
                Return _appLicenseLock
            End Get
        End Property

        Public ReadOnly Property HasAppLicense() As Boolean
            Get
                Return _bHasAppLicense
            End Get
        End Property

        Public ReadOnly Property HasWebLicense() As Boolean
            Get
                Return _bHasWebLicense
            End Get
        End Property

        Public ReadOnly Property WebSession() As String
            Get
                Return _webSession
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return _username
        End Function

        Public Class AppLicenseLockDetails

            Private _ipAddress As String
            Private _hostname As String
            Private _userName As String
            Private _ocrInUse As Boolean

            Friend Sub New(ByVal ipaddress As String, ByVal hostname As String, ByVal username As String, ocrInUse As Boolean)
                _ipAddress = ipaddress
                _hostname = hostname
                _userName = username
                _ocrInUse = ocrInUse
            End Sub

            ''' <summary>
            ''' Locked depends only on the IP address: a Nothing or empty address means not locked,
            ''' whatever the host name holds.
            ''' </summary>
            Public ReadOnly Property Locked() As Boolean
                Get
                    Return Not String.IsNullOrEmpty(_ipAddress)
                End Get
            End Property


            Public ReadOnly Property IPAddress() As String
                Get
                    Return _ipAddress
                End Get
            End Property

            Public ReadOnly Property HostName() As String
                Get
                    Return _hostname
                End Get
            End Property

            Public ReadOnly Property OCRInUse() As Boolean
                Get
                    Return _ocrInUse
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Lets code in this assembly toggle whether EmailAddress may be set after construction.
        ''' </summary>
        Friend Sub SetReadOnly(ByVal bReadOnly As Boolean)
            _readOnly = bReadOnly
        End Sub

        ''' <summary>
        ''' Copies the constructor arguments; the user group list is kept by reference, not copied.
        ''' </summary>
        Private Sub Init(ByVal doc As Archive, ByVal nId As Integer, ByVal username As String, ByVal email As String, ByVal bAppLicense As Boolean, ByVal bWebLicense As Boolean, ByVal webSession As String, ByVal appLicenseLockAddress As String, ByVal appLicenseLockUserName As String, ByVal appLicenseLockHostname As String, ByVal bOcrInUse As Boolean, ByVal userGroups As List(Of UserGroup), ByVal bAdmin As Boolean)
            _archive = doc
            _userId = nId
            _username = username
            _email = email
            _bHasAppLicense = bAppLicense
            _bHasWebLicense = bWebLicense
            _webSession = webSession
            ' The constructor order is address, host name, user name, so host and user swap
            ' position here relative to Init's parameters.
            _appLicenseLock = New AppLicenseLockDetails(appLicenseLockAddress, appLicenseLockHostname, appLicenseLockUserName, bOcrInUse)
            _userGroups = userGroups
            _bIsAdmin = bAdmin
        End Sub

    End Class

    ''' <summary>
    ''' Group id and name; _deleteFlag doubles as the read-only flag reported by IsReadOnly.
    ''' </summary>
    Public Class UserGroup
        Private _groupId As Integer
        Private _sGroupName As String
        Private _deleteFlag As Boolean

        Friend Sub New(ByVal nGroupId As Integer, ByVal sGroupName As String, ByVal deleteFlag As Boolean)
            _groupId = nGroupId
            _sGroupName = sGroupName
            _deleteFlag = deleteFlag
        End Sub

        Public ReadOnly Property GroupId() As Integer
            Get
                Return _groupId
            End Get
        End Property

        Public Property GroupName() As String
            Get
                Return _sGroupName
            End Get
            Set(ByVal value As String)
                ' Read-only groups reject renaming: every group from GetUserGroups() and group 0
                ' from GetUserGroup. An accepted name is kept in memory only, with no database
                ' write.
                If (_deleteFlag) Then
                    Throw New ApplicationException("Cannot modify this user")
                End If
                _sGroupName = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _sGroupName
        End Function

        ''' <summary>
        ''' Returns the same flag that blocks GroupName changes.
        ''' </summary>
        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return _deleteFlag
            End Get
        End Property
    End Class

End Class
End Namespace
