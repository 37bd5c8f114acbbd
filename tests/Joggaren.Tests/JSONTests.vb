<TestFixture>
Public Class SmokeTests
    <Test>
    Public Sub JsonParses()
        Dim job As New JSONObject("{""a"":[{""b"":1.5}]}")
        Assert.AreEqual(1, CType(job.GetProperty("a").Value, List(Of JSONValue)).Count)
    End Sub
End Class
