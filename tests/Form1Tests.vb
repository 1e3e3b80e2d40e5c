<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test drives a real Form1 through Windows Forms, and the assembly attribute above makes the
''' tests run one at a time.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' These flags find non-public instance members such as OnKeyPress, OnClick, OnCreateMainForm
    ''' and the MainForm property.
    ''' </summary>
    Private Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    'Calls a protected member as Windows Forms or the program's start does.
    Private Shared Sub CallHidden(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object)
        ' A misspelt name makes GetMethod return Nothing and fail here, and an exception thrown
        ' inside the member comes back wrapped in a TargetInvocationException.
        target.GetType().GetMethod(name, Hidden).Invoke(target, args)
    End Sub

    'The main form that My.Application creates at the program's start, shown so that Form1_Load runs.
    Private Shared Function Started() As Form1
        Dim app As New My.MyApplication
        CallHidden(app, "OnCreateMainForm")
        Dim f As Form1 = app.GetType().GetProperty("MainForm", Hidden).GetValue(app)
        f.Show()
        ' Pending messages are processed so that the form's load and focus changes are done before
        ' any assertion.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub PressEnter(ByVal box As TextBox)
        ' Chr(13) is the character that the Enter key sends to KeyPress.
        CallHidden(box, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
    End Sub

    <Fact>
    Sub StartShowsBannerWithFormatSAndDigitsBoxFocused()
        Using f = Started()
            Assert.Equal("NRICTools", f.Text)
            Assert.Equal("Welcome to NRICTools", f.Label2.Text)
            Assert.Equal("S", f.ComboBox1.Text)
            Assert.Same(f.TextBox1, f.ActiveControl)
        End Using
    End Sub

    <Fact>
    Sub GenerateByButtonAndEnter()
        Using f = Started()
            f.ComboBox1.SelectedItem = "G"
            f.TextBox1.Text = "12"
            f.Button1.PerformClick()
            ' Typing "12" as a G number must still give a nine-character result that starts with
            ' the typed digits and passes ValidateNRIC.
            Assert.Equal(9, f.Label2.Text.Length)
            Assert.StartsWith("G12", f.Label2.Text)
            Assert.True(f.ValidateNRIC(f.Label2.Text))

            f.TextBox1.Text = "1a"
            PressEnter(f.TextBox1)
            Assert.Equal("False", f.Label2.Text)
        End Using
    End Sub

    <Fact>
    Sub VerifyByButtonAndEnter()
        Using f = Started()
            f.TextBox2.Text = "s1234567d"
            ' The box is expected to upper-case the text as soon as it is set.
            Assert.Equal("S1234567D", f.TextBox2.Text)
            f.Button2.PerformClick()
            Assert.Equal("S1234567D is valid", f.Label2.Text)

            f.TextBox2.Text = "S1234567A"
            PressEnter(f.TextBox2)
            Assert.Equal("S1234567A is invalid", f.Label2.Text)

            f.TextBox2.Text = ""
            f.Button2.PerformClick()
            Assert.Equal("No input detected", f.Label2.Text)
        End Using
    End Sub

    <Fact>
    Sub ClickAfterVerificationCopiesNothing()
        Using f = Started()
            ' The clipboard is preset to a known value, so any copy made by clicking Label2 would
            ' replace it.
            Clipboard.SetText("before")
            f.Button1.PerformClick()
            f.TextBox2.Text = "S1234567D"
            f.Button2.PerformClick()
            CallHidden(f.Label2, "OnClick", EventArgs.Empty)
            Assert.Equal("before", Clipboard.GetText())

            f.TextBox1.Text = "1a"
            f.Button1.PerformClick()
            CallHidden(f.Label2, "OnClick", EventArgs.Empty)
            Assert.Equal("before", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Sub CloseFadesOutThenCloses()
        ' There is no Using block here, because the form's own fade and close must end its life.
        Dim f = Started()
        f.Close()
        ' The first Close does not hide the form; it starts Timer1, and the loop below pumps
        ' messages until the form hides, or gives up after ten seconds.
        Assert.True(f.Visible)
        Assert.True(f.Timer1.Enabled)
        Dim deadline = Date.Now.AddSeconds(10)
        While Not f.IsDisposed AndAlso f.Visible AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Assert.False(f.Visible)
        Assert.Equal(0.0, f.Opacity)
    End Sub

    <Fact>
    Sub WithoutAuthorizationBothReturnFalse()
        ' Built with New rather than Started, so Form1_Load never runs.
        Using f As New Form1
            f.AuthorizeDLL("sc")
            ' Assert.Equal(False, …) is used because GenerateNRIC returns a string on success but
            ' the Boolean False on failure.
            Assert.Equal(False, f.GenerateNRIC("S"))
            Assert.False(f.ValidateNRIC("S1234567D"))
        End Using
    End Sub

    <Fact>
    Sub CheckLettersOfAllFourPrefixes()
        Using f = Started()
            For Each nric In {"S1234567D", "T1234567J", "F1234567N", "G1234567X"}
                ' Eight characters, the prefix and seven digits, go in, and the full
                ' nine-character NRIC with its check letter is expected back.
                Assert.Equal(nric, f.GenerateNRIC(nric.Substring(0, 8)))
                Assert.True(f.ValidateNRIC(nric))
            Next
            'Every remainder of each table, generated and verified back.
            For Each prefix In {"S", "T", "F", "G"}
                For i = 0 To 20
                    ' The "0000000" format zero-pads to seven digits, so i = 5 with prefix S gives
                    ' "S0000005".
                    Assert.True(f.ValidateNRIC(f.GenerateNRIC(prefix & i.ToString("0000000"))))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Sub InvalidInputs()
        Using f = Started()
            ' Expected failures, in order: a letter among the digits, only six digits, an unknown
            ' prefix, and a generator input that is already nine characters long.
            Assert.False(f.ValidateNRIC("S12A4567D"))
            Assert.False(f.ValidateNRIC("S123456D"))
            Assert.False(f.ValidateNRIC("A1234567D"))
            Assert.Equal(False, f.GenerateNRIC("S1234567D"))
        End Using
    End Sub

End Class
