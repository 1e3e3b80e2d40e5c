''' <summary>
''' Generates and checks nine-character NRIC-style identifiers, each made of a prefix letter, seven
''' digits and a check letter, behind a small form. ValidateNRIC and GenerateNRIC both weight the
''' seven digits by 2, 7, 6, 5, 4, 3, 2 and add 4 for a T or G prefix. Both then take the sum Mod 11
''' to pick the check letter, from one table for S and T and another for F and G, so the two methods
''' must keep these weights and tables in step. Neither method does anything unless AuthorizeDLL has
''' set Authorized, which Form1_Load does first. The generate and validate handlers write to Label2
''' and set CopyOrNot, which decides whether a click on Label2 copies its text. Closing the form is
''' delayed by a timer fade, which sets EnableKill and then exits.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Gate for both ValidateNRIC and GenerateNRIC; while it is False they return False without
    ''' looking at their input. Only AuthorizeDLL sets it.
    ''' </summary>
    Dim Authorized As Boolean = False
    ''' <summary>
    ''' True only while Label2 shows a generated identifier, so Label2_Click copies results but not
    ''' status or validation messages.
    ''' </summary>
    Dim CopyOrNot As Boolean = False
    ''' <summary>
    ''' Lets FormClosing go through. It stays False until Timer1_Tick has faded the form out, so the
    ''' first close request is turned into the fade.
    ''' </summary>
    Dim EnableKill As Boolean = False 'or else crash

    ''' <summary>
    ''' Returns a Boolean inside an untyped Object, and callers compare it with True. The input is
    ''' upper-cased first, so lower-case letters pass.
    ''' </summary>
    Function ValidateNRIC(ByVal NRIC As String) 'Return True = valid, Return False = not valid
        Dim IsValid As Boolean = False 'defaulted to false, changes to true when the NRIC is valid
        If Authorized = True Then

            Try
                NRIC = NRIC.ToUpper
                Dim validateNRICInput1, validateNRICInput2, validateNRICInput3, validateNRICInput4, validateNRICInput5, validateNRICInput6, validateNRICInput7 As Integer
                Dim checksum, checksum2, Answer1, Answer2 As Integer
                Dim CheckdSum As Integer
                Dim validateNRICInputString1 As String
                Dim CheckingString As String
                Dim validateFINInput1, validateFINInput2, validateFINInput3, validateFINInput4, validateFINInput5, validateFINInput6, validateFINInput7 As Integer

                ' The prefix letter sets at most one of these two flags, and that flag chooses
                ' which letter table below is used.
                Dim IsSorT As Boolean = False
                Dim isFoG As Boolean = False


                ' Any other length, or a first letter other than S, T, F or G, leaves
                ' IsValid False.
                If NRIC.Length = 9 Then
                    Select Case NRIC.Substring(0, 1)

                        Case "S"
                            IsSorT = True

                        Case "T"
                            IsSorT = True
                        Case "F"
                            isFoG = True

                        Case "G"
                            isFoG = True
                    End Select

                    If IsSorT = True Then
                        ' Each single-character string is converted to Integer implicitly. A
                        ' non-digit throws, the Catch swallows it, and IsValid stays False. For
                        ' S1234567D the weighted sum is 1*2+2*7+3*6+4*5+5*4+6*3+7*2 = 106.
                        validateNRICInput1 = NRIC.Substring(1, 1)
                        validateNRICInput2 = NRIC.Substring(2, 1)
                        validateNRICInput3 = NRIC.Substring(3, 1)
                        validateNRICInput4 = NRIC.Substring(4, 1)
                        validateNRICInput5 = NRIC.Substring(5, 1)
                        validateNRICInput6 = NRIC.Substring(6, 1)
                        validateNRICInput7 = NRIC.Substring(7, 1)
                        validateNRICInputString1 = NRIC.Substring(8, 1)

                        checksum = (validateNRICInput1 * 2) + (validateNRICInput2 * 7) + (validateNRICInput3 * 6) + (validateNRICInput4 * 5) + (validateNRICInput5 * 4) + (validateNRICInput6 * 3) + (validateNRICInput7 * 2)

                        ' The T offset of 4 must match GenerateNRIC, or the numbers it makes would
                        ' fail here.
                        If NRIC.Substring(0, 1) = "T" Then
                            checksum = checksum + 4
                        End If

                        Answer1 = checksum Mod 11
                        ' Answer2 runs from 1 to 11. Continuing the example, 106 Mod 11 = 7, so
                        ' Answer2 = 4 and the last letter must be D. A T prefix gives 110,
                        ' remainder 0, Answer2 11, and letter J.
                        Answer2 = 11 - Answer1

                        ' Each case sets IsValid from the final letter alone, because the digits
                        ' have already been folded into Answer2.
                        Select Case Answer2
                            Case 1
                                If validateNRICInputString1 = "A" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 2
                                If validateNRICInputString1 = "B" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 3
                                If validateNRICInputString1 = "C" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 4
                                If validateNRICInputString1 = "D" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 5
                                If validateNRICInputString1 = "E" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 6
                                If validateNRICInputString1 = "F" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 7
                                If validateNRICInputString1 = "G" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 8
                                If validateNRICInputString1 = "H" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 9
                                If validateNRICInputString1 = "I" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 10
                                If validateNRICInputString1 = "Z" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 11
                                If validateNRICInputString1 = "J" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                        End Select
                   End If

                    ' F and G use the same weights and offset rule as S and T, but with their own
                    ' letter table.
                    If isFoG = True Then
                        validateFINInput1 = NRIC.Substring(1, 1)
                        validateFINInput2 = NRIC.Substring(2, 1)
                        validateFINInput3 = NRIC.Substring(3, 1)
                        validateFINInput4 = NRIC.Substring(4, 1)
                        validateFINInput5 = NRIC.Substring(5, 1)
                        validateFINInput6 = NRIC.Substring(6, 1)
                        validateFINInput7 = NRIC.Substring(7, 1)
                        CheckingString = NRIC.Substring(8, 1)

                        checksum2 = (validateFINInput1 * 2) + (validateFINInput2 * 7) + (validateFINInput3 * 6) + (validateFINInput4 * 5) + (validateFINInput5 * 4) + (validateFINInput6 * 3) + (validateFINInput7 * 2)

                        If NRIC.Substring(0, 1) = "G" Then
                            checksum2 = checksum2 + 4
                        End If

                        ' For F1234567 the sum is 106, the remainder 7 and CheckSumm 4, so the
                        ' letter must be N. With G the sum is 110, CheckSumm 11, and the letter X.
                        CheckdSum = checksum2 Mod 11
                        Dim CheckSumm As Integer
                        CheckSumm = 11 - CheckdSum

                        Select Case CheckSumm
                            Case 1
                                If CheckingString = "K" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 2
                                If CheckingString = "L" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 3
                                If CheckingString = "M" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 4
                                If CheckingString = "N" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 5
                                If CheckingString = "P" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 6
                                If CheckingString = "Q" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 7
                                If CheckingString = "R" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 8

                                If CheckingString = "T" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 9
                                If CheckingString = "U" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 10
                                If CheckingString = "W" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If
                            Case 11
                                If CheckingString = "X" Then
                                    IsValid = True
                                Else : IsValid = False
                                End If

                        End Select
                    End If

                End If

            Catch ex As Exception 'invalid input
            End Try

        End If

        Return IsValid
    End Function


    ''' <summary>
    ''' Sets Authorized when the given password matches. A mismatch leaves the flag as it was, so an
    ''' earlier success is not undone.
    ''' </summary>
    Sub AuthorizeDLL(ByVal Password As String)
        If Password = "SC" Then
            Authorized = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the generated string, or the Boolean False on any failure, inside an untyped Object;
    ''' the form shows the latter as the text False. Prefix is the prefix letter followed by zero or
    ''' more leading digits to keep.
    ''' </summary>
    Function GenerateNRIC(ByVal Prefix As String) 'return result, return False = error
        If Authorized = True Then

            Try
                ' A full nine-character input is refused rather than regenerated. An empty or
                ' Nothing Prefix throws on the following lines and ends up at Return False.
                If Prefix.Length = 9 Then 'invalid input
                    Return False
                End If
                Dim FirstChar As Char = Prefix.Substring(0, 1)
                Dim isSTFG As Boolean = False
                Dim SuffixAlpha As Char
                Dim IsSorT As Boolean = False

                ' Only this comparison upper-cases the letter. An unknown letter leaves isSTFG
                ' False, and the method falls through to Return False.
                Select Case FirstChar.ToString.ToUpper
                    Case "S" 'prefix is S, will output S1234567A
                        isSTFG = True
                        IsSorT = True
                    Case "F" 'prefix is F, will output F1234567K
                        isSTFG = True
                        IsSorT = False
                    Case "T" 'prefix is T, will output T1234567A
                        isSTFG = True
                        IsSorT = True
                    Case "G" 'prefix is G, will output G1234567K
                        isSTFG = True
                        IsSorT = False
                End Select

                If isSTFG = True Then

                    Dim result As String
                    ' Each rnd.Next(0, 10) call below yields one digit from 0 to 9.
                    Dim rnd As New Random
                    Dim suffix As String = Nothing 'suffix is the string after the startingAlpha (i.e. after S,T, F or G)

                    If Prefix.Length <> 1 Then
                        suffix = Prefix.Substring(1, Prefix.Length - 1)
                    End If

                    ' In VB, comparing a string to Nothing is also True for an empty string, so a
                    ' bare prefix letter leads to seven random digits.
                    If suffix = Nothing Then
                        For i As Integer = 1 To 7 'suffix = 1234567
                            suffix = suffix & rnd.Next(0, 10)
                        Next i
                    Else
                        ' Pads the kept digits to seven. For prefix S123 the suffix is 123, so the
                        ' loop runs i = 3 to 6 and appends four random digits.
                        For i As Integer = suffix.Length To 6 'this loop will loop until it fills up the missing charSpace
                            suffix = suffix & rnd.Next(0, 10)
                        Next i
                    End If
                    ' Uses the same weights as ValidateNRIC. A non-digit in the kept part throws
                    ' on the implicit conversion, and the method returns False.
                    Dim toCheckSum As Integer

                    'checksum calculation
                    toCheckSum = (suffix.Substring(0, 1) * 2) + (suffix.Substring(1, 1) * 7) + (suffix.Substring(2, 1) * 6) + (suffix.Substring(3, 1) * 5) + (suffix.Substring(4, 1) * 4) + (suffix.Substring(5, 1) * 3) + (suffix.Substring(6, 1) * 2)
                    If FirstChar = "T" Then
                        toCheckSum = toCheckSum + 4
                    ElseIf FirstChar = "G" Then
                        toCheckSum = toCheckSum + 4
                    End If

                    ' The remainder, 0 to 10, selects a letter in the tables below. These tables
                    ' are the validator's tables read from the other end, since ValidateNRIC looks
                    ' up 11 minus this remainder.
                    toCheckSum = toCheckSum Mod 11


                    If IsSorT = True Then
                        'S & T
                        If toCheckSum = 0 Then
                            ' Example: S1234567 gives 106 Mod 11 = 7, so D is appended, which
                            ' ValidateNRIC accepts as Answer2 = 4.
                            SuffixAlpha = "J"
                        ElseIf toCheckSum = 1 Then
                            SuffixAlpha = "Z"
                        ElseIf toCheckSum = 2 Then
                            SuffixAlpha = "I"
                        ElseIf toCheckSum = 3 Then
                            SuffixAlpha = "H"
                        ElseIf toCheckSum = 4 Then
                            SuffixAlpha = "G"
                        ElseIf toCheckSum = 5 Then
                            SuffixAlpha = "F"
                        ElseIf toCheckSum = 6 Then
                            SuffixAlpha = "E"
                        ElseIf toCheckSum = 7 Then
                            SuffixAlpha = "D"
                        ElseIf toCheckSum = 8 Then
                            SuffixAlpha = "C"
                        ElseIf toCheckSum = 9 Then
                            SuffixAlpha = "B"
                        ElseIf toCheckSum = 10 Then
                            SuffixAlpha = "A"
                        End If
                    Else
                        'F & G
                        If toCheckSum = 0 Then
                            ' F1234567 gives remainder 7 and so N, matching CheckSumm 4 in
                            ' ValidateNRIC.
                            SuffixAlpha = "X"
                        ElseIf toCheckSum = 1 Then
                            SuffixAlpha = "W"
                        ElseIf toCheckSum = 2 Then
                            SuffixAlpha = "U"
                        ElseIf toCheckSum = 3 Then
                            SuffixAlpha = "T"
                        ElseIf toCheckSum = 4 Then
                            SuffixAlpha = "R"
                        ElseIf toCheckSum = 5 Then
                            SuffixAlpha = "Q"
                        ElseIf toCheckSum = 6 Then
                            SuffixAlpha = "P"
                        ElseIf toCheckSum = 7 Then
                            SuffixAlpha = "N"
                        ElseIf toCheckSum = 8 Then
                            SuffixAlpha = "M"
                        ElseIf toCheckSum = 9 Then
                            SuffixAlpha = "L"
                        ElseIf toCheckSum = 10 Then
                            SuffixAlpha = "K"
                        End If
                    End If
                    ' Char plus String concatenates here, producing the prefix, seven digits and
                    ' check letter.
                    result = FirstChar + suffix + SuffixAlpha

                    ' Upper-cases a prefix letter that was typed in lower case.
                    result = result.ToUpper
                    Return result
                End If

            Catch ex As Exception 'invalid input
            End Try

        End If
        Return False
    End Function

    ''' <summary>
    ''' The first close request is cancelled and starts the fade. Timer1_Tick later sets EnableKill
    ''' and calls Application.Exit, whose closing event then passes.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If EnableKill = False Then
            Timer1.Enabled = True
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Authorization must come before any generate or validate call, or both return False.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AuthorizeDLL("SC")
        ComboBox1.SelectedIndex = 0
        TextBox1.Select()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Pressing Enter in TextBox1 generates, just like Button1. Marking the key handled stops
        ' the Enter character from reaching the box.
        If e.KeyChar = ControlChars.Cr Then
            Label2.Text = GenerateNRIC(ComboBox1.Text + TextBox1.Text) 'Generates NRIC
            ' This marks Label2 as holding generated output so a click copies it; a failed
            ' generation, shown as False, and validation messages clear the flag.
            CopyOrNot = Label2.Text <> "False"
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The prefix letter comes from ComboBox1, and any leading digits come from TextBox1.
        Label2.Text = GenerateNRIC(ComboBox1.Text + TextBox1.Text) 'Generates NRIC
        CopyOrNot = Label2.Text <> "False"
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Nothing also matches an empty box, so an empty entry gets a message instead of a
        ' validation call.
        If TextBox2.Text = Nothing Then
            Label2.Text = "No input detected"
        Else
            If ValidateNRIC(TextBox2.Text) = True Then
                Label2.Text = TextBox2.Text + " is valid"
            Else : Label2.Text = TextBox2.Text + " is invalid"
            End If
        End If
        ' Validation output is never copyable, whatever CopyOrNot held before.
        CopyOrNot = False
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Does the same as Button2_Click, triggered by Enter instead of a click.
        If e.KeyChar = ControlChars.Cr Then
            If TextBox2.Text = Nothing Then
                Label2.Text = "No input detected"
            Else
                If ValidateNRIC(TextBox2.Text) = True Then
                    Label2.Text = TextBox2.Text + " is valid"
                Else : Label2.Text = TextBox2.Text + " is invalid"
                End If
            End If
            CopyOrNot = False
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

        ' Upper-cases the text for display only, once nine characters are in; ValidateNRIC
        ' upper-cases on its own. Assigning Text raises this handler again, with the text already
        ' upper-case.
        If TextBox2.TextLength = 9 Then
            TextBox2.Text = TextBox2.Text.ToUpper
        End If


    End Sub

    Private Sub ToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        If CopyOrNot = True Then
            ' Copies whatever Label2 shows, which CopyOrNot limits to a generated identifier.
            My.Computer.Clipboard.SetText(Label2.Text)
            MsgBox("NRIC copied to clipboard", MsgBoxStyle.Information, "Clipboard")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick lowers opacity by 0.04, so a fully opaque form takes about 25 ticks to fade
        ' out.
        If Me.Opacity > 0 Then
            Me.Opacity = Me.Opacity - 0.04
        Else
            Timer1.Enabled = False
            ' Must be set before Application.Exit, or Form1_FormClosing would cancel the exit and
            ' restart the fade.
            EnableKill = True
            Application.Exit()
        End If
    End Sub

End Class
