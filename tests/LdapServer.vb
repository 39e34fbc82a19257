''' <summary>
''' A private OpenLDAP slapd on 127.0.0.1 for the tests, with dc=example,dc=test holding ou=src and ou=dst.
''' </summary>
Public Class LdapServer
    Implements IDisposable

    ''' <summary>
    ''' The bind DN and password used by every connection in the tests; slapd.conf makes this DN the
    ''' rootdn with this rootpw, so it can write anywhere under the suffix.
    ''' </summary>
    Public Const Admin As String = "cn=admin,dc=example,dc=test"
    Public Const Password As String = "secret"
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' Each instance gets its own folder, named by a fresh GUID, for the config, the pid file and
    ''' the database, so separate servers never share files.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ldapsync-slapd-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As Process

    Public Sub New()
        ' Port 0 lets the operating system pick a free loopback port. The listener is stopped
        ' again at once so that slapd can bind that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Directory.CreateDirectory(Path.Combine(Folder, "db"))
        ' The lines are joined with LF, and the trailing empty string makes the file end in a
        ' newline. The three schemas supply organizationalUnit and inetOrgPerson, and back_mdb
        ' keeps the single database in Folder/db.
        File.WriteAllText(Path.Combine(Folder, "slapd.conf"), String.Join(vbLf,
            "include /etc/ldap/schema/core.schema", "include /etc/ldap/schema/cosine.schema",
            "include /etc/ldap/schema/inetorgperson.schema", "modulepath /usr/lib/ldap", "moduleload back_mdb",
            "pidfile " & Folder & "/slapd.pid", "database mdb", "suffix ""dc=example,dc=test""",
            "rootdn """ & Admin & """", "rootpw " & Password, "directory " & Folder & "/db", "index objectClass eq", ""))
        ' "-d 0" keeps slapd in the foreground as this process, so Kill in Dispose stops the
        ' server itself.
        server = Process.Start(New ProcessStartInfo("/usr/sbin/slapd", "-d 0 -f " & Folder & "/slapd.conf -h ldap://127.0.0.1:" & Port & "/") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Polls up to 100 times, 100 ms apart (about 10 seconds), until slapd accepts a TCP
        ' connection. If it never does, the loop ends without an exception.
        For i = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' One ldapadd call creates the suffix entry and both containers. The empty strings become
        ' the blank lines that separate LDIF records.
        Add("dn: dc=example,dc=test", "objectClass: dcObject", "objectClass: organization", "o: example", "dc: example", "",
            "dn: ou=src,dc=example,dc=test", "objectClass: organizationalUnit", "ou: src", "",
            "dn: ou=dst,dc=example,dc=test", "objectClass: organizationalUnit", "ou: dst")
    End Sub

    ''' <summary>The server as the program's connections name it.</summary>
    Public ReadOnly Property Host As String
        Get
            ' The host:port form that DirectoryServer settings take, so tests can put it straight
            ' into a connection.
            Return "127.0.0.1:" & Port
        End Get
    End Property

    Public Function Entry(dn As String) As DirectoryServices.DirectoryEntry
        Return New DirectoryServices.DirectoryEntry("LDAP://" & Host & "/" & dn, Admin, Password, DirectoryServices.AuthenticationTypes.None)
    End Function

    ''' <summary>Adds LDIF records with ldapadd.</summary>
    Public Sub Add(ParamArray ldif As String())
        ' "-x" asks for a simple bind, and "-c" keeps going past a failing record, so an entry
        ' that already exists doesn't stop the rest.
        Dim p = Process.Start(New ProcessStartInfo("ldapadd", "-x -c -H ldap://127.0.0.1:" & Port & " -D " & Admin & " -w " & Password) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True})
        p.StandardInput.Write(String.Join(vbLf, ldif) & vbLf)
        p.StandardInput.Close()
        ' Standard output is read to the end before WaitForExit, so ldapadd can't block on a full
        ' output pipe.
        p.StandardOutput.ReadToEnd()
        p.WaitForExit()
    End Sub

    ''' <summary>
    ''' Each step has its own Try, so a failed Kill still lets the folder be deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            server.Kill()
            server.WaitForExit()
        Catch
        End Try
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>
''' Every test class marked &lt;Collection("ldap")&gt; gets this single LdapServer instance, which
''' xUnit creates once for the collection and disposes at the end.
''' </summary>
<CollectionDefinition("ldap")>
Public Class LdapCollection
    Implements ICollectionFixture(Of LdapServer)
End Class
