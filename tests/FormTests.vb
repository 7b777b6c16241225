Public Class FormTests
    <Fact>
    Public Sub MainFormIsCreatedWithItsIcon()
        Using Form As New Form1()
            Assert.NotNull(Form.Icon)
            Assert.Equal(16, Form.Icon.Width)
        End Using
    End Sub
End Class
