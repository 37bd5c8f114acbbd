Imports System.Net
Imports System.Reflection

' Job 22, update: frmMain asks the update server (My.Settings.UpdateUrl) for the newest version.
<TestFixture>
Public Class UpdateTests

    Private lst As HttpListener
    Private strServed As String
    Private intRequests As Integer

    <SetUp>
    Public Sub StartServer()
        ' Picks a port from 20000 to 39999 (the upper bound is exclusive) for this test's
        ' listener.
        Dim intPort As Integer = New Random().Next(20000, 40000)
        intRequests = 0
        lst = New HttpListener()
        lst.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
        lst.Start()
        lst.BeginGetContext(AddressOf Serve, Nothing)
        ' Points the form's update lookup at this local listener.
        Joggaren.My.MySettings.Default.UpdateUrl = "http://127.0.0.1:" & intPort & "/"
    End Sub

    Private Sub Serve(ar As IAsyncResult)
        ' After StopServer closes the listener, the pending callback still fires; exiting here
        ' avoids calling EndGetContext on a closed listener.
        If Not lst.IsListening Then Exit Sub
        Dim ctx As HttpListenerContext = lst.EndGetContext(ar)
        intRequests += 1
        ' Only the path /version-joggaren.txt returns strServed; any other path gets an empty
        ' body.
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(If(ctx.Request.Url.AbsolutePath = "/version-joggaren.txt", strServed, ""))
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
        ' Re-arms the listener so later requests in the same test are also answered.
        lst.BeginGetContext(AddressOf Serve, Nothing)
    End Sub

    <TearDown>
    Public Sub StopServer()
        lst.Close()
    End Sub

    <Test>
    Public Sub NewerServedVersionIsOffered()
        Using frm As New frmMain()
            Dim mi As MethodInfo = GetType(frmMain).GetMethod("IsVersionUpToDate", BindingFlags.NonPublic Or BindingFlags.Instance)
            strServed = "99.0.0"
            ' Served 99.0.0 is higher than the running version, so the check must report not up to
            ' date.
            Assert.IsFalse(CBool(mi.Invoke(frm, Nothing)))
            strServed = GetType(frmMain).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion
            Assert.IsTrue(CBool(mi.Invoke(frm, Nothing)))
            ' The same version with a line break after it, as a text file often ends.
            strServed &= vbLf
            Assert.IsTrue(CBool(mi.Invoke(frm, Nothing)))
            ' The three checks above each count one request.
            Assert.AreEqual(3, intRequests)
        End Using
    End Sub

    <Test>
    Public Sub StartMakesNoRequestWhileCheckIsOff()
        Joggaren.My.MySettings.Default.UpdateCheck = False
        strServed = "99.0.0"
        Using frm As New frmMain()
            frm.Show()
            ' Pumps pending messages so whatever showing the form triggers has run before requests
            ' are counted.
            Application.DoEvents()
            Assert.AreEqual(0, intRequests)
        End Using
    End Sub

End Class
