Imports Earth_Defense_Force_2025_Online_Mode_Editor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Needs the login stand-in on 127.0.0.1:8025 (tests/App.config), as .ci/run starts it.
''' </summary>
Public Class LoginTests

    Private Shared Function SignIn(ByVal Form As Form1, ByVal Name As String, ByVal Code As String) As Object
        ' Login writes Config\Clans\Id_.txt beside the program, here the test runner.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "Config", "Clans"))
        Form.Show()
        Form.Controls.Find("UsernameTextBox", True)(0).Text = Name
        Return Form.Login(Name, Code)
    End Function

    <Fact>
    Public Sub LeaderAndMemberSignIn()
        For Each User In {({"Leader", "1234", "Clan Leader"}), ({"Member", "5678", "Clan Member"})}
            Using Form As New Form1()
                Assert.Equal(True, SignIn(Form, User(0), User(1)))
                Assert.Equal(User(2), Form.Controls.Find("GroupLabel", True)(0).Text)
                Assert.Equal(User(0), Form.Controls.Find("UsernameLabel", True)(0).Text)
                Assert.True(Form.Controls.Find("LoggedInPanel", True)(0).Visible)
                Assert.False(Form.Controls.Find("LoginInfoPanel", True)(0).Visible)
                Assert.Equal(User(0), IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "Config", "Clans", "Id_.txt")))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub WrongCodeIsRefused()
        Using Form As New Form1()
            Assert.Equal(False, SignIn(Form, "Leader", "4321"))
            Assert.True(Form.Controls.Find("LoginInfoPanel", True)(0).Visible)
        End Using
    End Sub

End Class
