''' <summary>
''' Runs a form that takes an eight-pair hexadecimal unlock code, checks it against the PC ID held
''' in PCCode, and stores the code as a setting when it matches. The caller must set PCCode before
''' the form loads, because Load copies it into the label. Key and focus handlers keep each box to
''' hex digits and move the cursor along the boxes, from txt1 through txt8 to btnOK. On OK, each box
''' is rotated with CircularShiftRight, XORed with a fixed byte, and reassembled into an ID string
''' for an exact comparison with PCCode.
''' </summary>
Public Class EnterCode

    'Public variables
    Public PCCode As String
    

    'Variables used locally
    Private mAppTitle As String

    ''' <summary>
    ''' Clears all eight boxes so each dialog starts empty, and caches the assembly name, which
    ''' later serves as the title of every message box.
    ''' </summary>
    Private Sub EnterCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Initalisations
        lblPCCode.Text = "PC ID: " & PCCode
        txt1.Text = ""
        txt2.Text = ""
        txt3.Text = ""
        txt4.Text = ""
        txt5.Text = ""
        txt6.Text = ""
        txt7.Text = ""
        txt8.Text = ""

        mAppTitle = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name


    End Sub


    ''' <summary>
    ''' Shared by all eight boxes. It runs before the character reaches the box, so replacing
    ''' KeyChar here changes or drops the keystroke.
    ''' </summary>
    Private Sub txt1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt1.KeyPress, txt2.KeyPress, txt3.KeyPress, txt4.KeyPress, txt5.KeyPress, txt6.KeyPress, txt7.KeyPress, txt8.KeyPress

        'Only use capital letters on entry
        If e.KeyChar >= "a" And e.KeyChar <= "f" Then
            ' Subtracting 32 moves a lower-case letter to its upper-case code, so 'b' (98) becomes
            ' 'B' (66); lower-case letters from g onward are not changed and are rejected below.
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If

        'Only allow chars that are valid hex characters 
        If (((e.KeyChar >= "A") And (e.KeyChar <= "F")) Or _
            ((e.KeyChar >= "0") And (e.KeyChar <= "9")) Or _
            (Asc(e.KeyChar) = Keys.Back)) Then
            'do nothing
        Else
            ' Setting KeyChar to Chr(0) drops the key, so only 0-9, A-F and Backspace reach the
            ' text.
            e.KeyChar = Chr(0)
        End If

    End Sub

    ''' <summary>
    ''' Each TextChanged handler moves focus on once its box holds two non-blank characters, so the
    ''' code can be typed as one run of 16 digits; the last box hands focus to btnOK.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
        If txt1.Text.Trim.Length = 2 Then
            txt2.Focus()
        End If
    End Sub

    Private Sub txt2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt2.TextChanged
        If txt2.Text.Trim.Length = 2 Then
            txt3.Focus()
        End If
    End Sub

    Private Sub txt3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt3.TextChanged
        If txt3.Text.Trim.Length = 2 Then
            txt4.Focus()
        End If
    End Sub

    Private Sub txt4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt4.TextChanged
        If txt4.Text.Trim.Length = 2 Then
            txt5.Focus()
        End If
    End Sub

    Private Sub txt5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt5.TextChanged
        If txt5.Text.Trim.Length = 2 Then
            txt6.Focus()
        End If
    End Sub

    Private Sub txt6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt6.TextChanged
        If txt6.Text.Trim.Length = 2 Then
            txt7.Focus()
        End If
    End Sub

    Private Sub txt7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt7.TextChanged
        If txt7.Text.Trim.Length = 2 Then
            txt8.Focus()
        End If
    End Sub

    Private Sub txt8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt8.TextChanged
        If txt8.Text.Trim.Length = 2 Then
            btnOK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each Enter handler selects the box's text, so typing on return to a filled box replaces the
    ''' pair instead of adding to it.
    ''' </summary>
    Private Sub txt1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.Enter
        txt1.SelectAll()
    End Sub

    Private Sub txt2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.Enter
        txt2.SelectAll()
    End Sub

    Private Sub txt3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.Enter
        txt3.SelectAll()
    End Sub

    Private Sub txt4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt4.Enter
        txt4.SelectAll()
    End Sub

    Private Sub txt5_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt5.Enter
        txt5.SelectAll()
    End Sub

    Private Sub txt6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt6.Enter
        txt6.SelectAll()
    End Sub

    Private Sub txt7_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt7.Enter
        txt7.SelectAll()
    End Sub

    Private Sub txt8_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt8.Enter
        txt8.SelectAll()
    End Sub

    ''' <summary>
    ''' Focus is set in Shown, not Load, because the form must be visible before a control can take
    ''' focus.
    ''' </summary>
    Private Sub EnterCode_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txt1.Focus()
    End Sub

    ''' <summary>
    ''' Rotates right by count + 1 bits, moving each bit that falls off the low end into bit 7.
    ''' Because eight rotations restore the byte, the effective shift is (count + 1) mod 8. Example:
    ''' b = &amp;H01, count = 0 gives one rotation, and the result is &amp;H80.
    ''' </summary>
    Private Function CircularShiftRight(ByVal b As Byte, ByVal count As Byte) As Byte

        'Rotate the bits in the byte toward the least significant bit (LSB) count + 1 times
        Dim i As Integer
        Dim lsb As Byte
        ' The loop bounds include count, which is why the byte is rotated count + 1 times rather
        ' than count times.
        For i = 0 To count
            'Get the Least Significant Bit 
            If ((b And 1) <> 0) Then lsb = 128 Else lsb = 0
            'Bit shift b right by one bit
            b = b >> 1
            'OR b with the least significant bit of the original byte
            b = b Or lsb
        Next

        Return b

    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim original(20) As Byte
        Dim testCode As String
        Dim NumByte, ResultByte As Byte
        Dim msg1, msg2 As String
        Dim A(20) As Byte
        Dim r(20) As Byte

        'Fixed initialisation bytes (A) used in encryption/decryption (placeholder values)
        A(0) = &H0
        A(1) = &H0
        A(2) = &H0
        A(3) = &H0
        A(4) = &H0
        A(5) = &H0
        A(6) = &H0
        A(7) = &H0

        'Circular shift right constants (r) used in encryption/decryption
        r(0) = &HC5
        r(1) = &HA3
        r(2) = &HF1
        r(3) = &H56
        r(4) = &H7B
        r(5) = &H83
        r(6) = &HD2
        r(7) = &H8C

        'Decode the PC code input into the original PC ID hexadecimals
        Try
            ' The boxes are read in reverse: txt8 becomes original(0) with r(0), and txt1 becomes
            ' original(7) with r(7). CByte on "&H" with an empty box throws, which sends control
            ' to the Catch. A single digit such as "A" parses as &H0A.
            NumByte = CByte("&H" & txt8.Text)
            ResultByte = CircularShiftRight(NumByte, r(0))
            original(0) = ResultByte Xor A(0)

            NumByte = CByte("&H" & txt7.Text)
            ResultByte = CircularShiftRight(NumByte, r(1))
            original(1) = ResultByte Xor A(1)

            NumByte = CByte("&H" & txt6.Text)
            ResultByte = CircularShiftRight(NumByte, r(2))
            original(2) = ResultByte Xor A(2)

            NumByte = CByte("&H" & txt5.Text)
            ResultByte = CircularShiftRight(NumByte, r(3))
            original(3) = ResultByte Xor A(3)

            NumByte = CByte("&H" & txt4.Text)
            ResultByte = CircularShiftRight(NumByte, r(4))
            original(4) = ResultByte Xor A(4)

            NumByte = CByte("&H" & txt3.Text)
            ResultByte = CircularShiftRight(NumByte, r(5))
            original(5) = ResultByte Xor A(5)

            NumByte = CByte("&H" & txt2.Text)
            ResultByte = CircularShiftRight(NumByte, r(6))
            original(6) = ResultByte Xor A(6)

            NumByte = CByte("&H" & txt1.Text)
            ResultByte = CircularShiftRight(NumByte, r(7))
            original(7) = ResultByte Xor A(7)
        Catch ex As Exception
            ' Any parse failure stops the check here. Nothing is saved, and the form stays open so
            ' the entry can be corrected.
            msg1 = "The Unlock Code you have entered contains missing or invalid characters."
            MsgBox(msg1, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, mAppTitle)
            Exit Sub
        End Try

        'Construct the PC ID
        testCode = original(7).ToString("X2") & "-" & original(6).ToString("X2") & "-" _
                & original(5).ToString("X2") & "-" & original(4).ToString("X2") & "-" _
                & original(3).ToString("X2") & "-" & original(2).ToString("X2") & "-" _
                & original(1).ToString("X2") & "-" & original(0).ToString("X2")

        ' The rebuilt ID lists original(7) first, so txt1's byte leads, as the typed code does.
        ' Each byte is written as two upper-case digits with dashes between them, and the result
        ' must match PCCode exactly, character for character.
        If testCode = PCCode Then
            'Store the Unlock Code 
            msg2 = txt1.Text & "-" & txt2.Text & "-" & txt3.Text & "-" & txt4.Text & "-" & txt5.Text & "-" & txt6.Text & "-" & txt7.Text & "-" & txt8.Text
            ' The code is saved as the eight pairs joined by dashes, in txt1 to txt8 order,
            ' exactly as typed.
            SavedSettings.PutSetting("UnlockCode", msg2)
            ' This first value of msg1 is placed inside the next line's text, which adds a blank
            ' line before the restart notice.
            msg1 = vbNewLine
            msg1 = "This EXAMINER installation has been unlocked." & vbNewLine _
                 & "Save the Unlock Code for future reference." & vbNewLine _
                 & msg1 & "Restart EXAMINER now for the Unlock Code to take effect."
            MsgBox(msg1, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, mAppTitle)
            ' The form is closed only after a match. On a mismatch it stays open with the entries
            ' kept.
            Me.Close()
            Exit Sub
        Else
            'Invalid Unlock Code
            msg1 = "The Unlock Code you have entered is not valid."
            MsgBox(msg1, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, mAppTitle)
        End If

    End Sub

End Class
