Imports System.Net

''' <summary>The update check at start, against a version server of the test's own on this machine
''' (the UpdateUrl of the tests' App.config).</summary>
Public Class UpdateCheckTests

    <Fact>
    Public Sub UpdateCheck_IsTrueOnlyForANewerVersionOnTheServer()
        Dim sVersion As String = ""
        ' A local listener on the port that the tests' UpdateUrl names answers every request with
        ' the current value of sVersion.
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:8732/")
        listener.Start()
        Threading.Tasks.Task.Run(Sub()
                                     Try
                                         ' The loop serves requests until Close makes GetContext
                                         ' throw.
                                         While True
                                             Dim ctx As HttpListenerContext = listener.GetContext()
                                             Dim body As Byte() = Text.Encoding.ASCII.GetBytes(sVersion)
                                             ctx.Response.OutputStream.Write(body, 0, body.Length)
                                             ctx.Response.Close()
                                         End While
                                     Catch ex As Exception
                                         ' the listener was stopped
                                     End Try
                                 End Sub)
        Dim v As Version = GetType(Form1).Assembly.GetName().Version
        Using d As New Dialogs()
            Try
                ' Raising only Revision gives the smallest newer version, which should return True
                ' and show one dialog naming it.
                sVersion = New Version(v.Major, v.Minor, v.Build, v.Revision + 1).ToString
                Assert.True(rbCheckForUpdate())
                Assert.Contains(sVersion, Assert.Single(d.Texts))
                ' An equal version returns False, since the check needs a strictly newer one.
                sVersion = v.ToString
                Assert.False(rbCheckForUpdate())
                ' A body that is no version makes New Version throw, which rbCheckForUpdate
                ' catches.
                sVersion = "no version"
                Assert.False(rbCheckForUpdate())
            Finally
                listener.Close()
            End Try
            ' With the server closed the download fails, the error is caught, and still only the
            ' first dialog has appeared.
            Assert.False(rbCheckForUpdate())
            Assert.Single(d.Texts)
        End Using
    End Sub

End Class
