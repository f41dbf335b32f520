''' <summary>
''' Lets the user enter opening balances for accounts 1000–2999 in the shared konto array, and
''' checks on closing that those balances add up. The account box autocompletes from named accounts
''' and loads the stored opening balance into the amount box, which accepts only amount characters
''' and is reformatted when the user leaves it. Saving swaps the old opening balance out of the
''' current balance and writes the account through KontoPut. If the limit check or KontoPut fails,
''' the name and both balances are rolled back. Closing runs two balance checks that only warn, then
''' clears and hides the form.
''' </summary>
Public Class Form3

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Short
        Dim sumdeb As Double

        ' A correct set of opening balances nets to zero over 1000–2999, since debits and credits
        ' carry opposite signs; the 0.001 tolerance absorbs Double rounding.
        sumdeb = 0.0#
        For i = 1000 To 2999
            sumdeb = sumdeb + konto(i).ing_saldo
        Next
        If Math.Abs(sumdeb) > 0.001 Then MsgBox("Debetsumman är inte lika med kreditsumman! De ingående saldona är fel!", MsgBoxStyle.Exclamation, "Felmeddelande")
        Dim summatillgangar As Double = 0.0#
        Dim summaskuldereget As Double = 0.0#
        For i = 1000 To 1999
            summatillgangar = summatillgangar + konto(i).ing_saldo
        Next
        For i = 2000 To 2999
            summaskuldereget = summaskuldereget + konto(i).ing_saldo
        Next
        ' Assets (1000–1999) must match liabilities plus equity (2000–2999) in size; comparing
        ' absolute values lets the two groups carry opposite signs. Neither check stops the form
        ' from closing.
        If Math.Abs(Math.Abs(summatillgangar) - Math.Abs(summaskuldereget)) > 0.001 Then MsgBox("Tillgångarna är inte lika stora som summan av skulder och eget kapital! " & _
                                                 "Om saldona importerats är de förra årets utgående saldon och måste då justeras för förra årets resultat. " & _
                                                 "Öka eller minska ingående saldo för årets egna kapital beroende på förra årets resultat.", _
                                                           MsgBoxStyle.Exclamation, "Felmeddelande")
        ComboBox1.Text = ""
        TextBox1.Text = ""
        ComboBox1.Focus()
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim vald_saldo As Double   'spara för att kunna gå tillbaka om fel
        Dim vald_ing_saldo As Double ' -"-
        Dim vald_namn As String ' -"-

        vald_saldo = 0.0#
        vald_ing_saldo = 0.0#
        ' Round-trips a known amount through SalToVal and ValToSal; if the text comes back
        ' different, amounts cannot be read with a decimal comma and End terminates the whole
        ' program.
        If Trim("100,00+") <> Trim(ValToSal(SalToVal("100,00+"), "#######0.00")) Then
            MsgBox("Bokis Express använder svensk standard för belopp. Ändra till Svenska under Nationella " & _
                   "inställningar i Kontrollpanelen i datorn. Svensk standard är att använda decimalkomma och " & _
                   "inte decimalpunkt. Välj Start - Inställningar - Kontrollpanelen - Nationella inställningar och ändra " & _
                   "decimalpunkt (.) till decimalkomma (,) så fungerar det. " & _
                   "Programkörningen kommer nu att avslutas.", MsgBoxStyle.Exclamation, "Felmeddelande")
            End
        End If
        ' The account text must be at least six characters with a space in position five, e.g.
        ' "1930 X", so the first four characters form the number.
        If Len(Trim(ComboBox1.Text)) < 6 Then
            MsgBox("Konto anges som nummer och beskrivande text!", MsgBoxStyle.Exclamation, "Felmeddelande")
            Exit Sub
        ElseIf Mid(Trim(ComboBox1.Text), 5, 1) <> " " Then
            MsgBox("Det ska vara ett mellanslag efter kontonumret!", MsgBoxStyle.Exclamation, "Felmeddelande")
            Exit Sub
        Else
            ' Val stops at the space, so "1930 BANK" yields 1930.
            Dim kontonr As Short = Val(Mid(ComboBox1.Text, 1, 5))
            If kontonr < 1000 Or kontonr > 2999 Then
                MsgBox("Ingående saldo endast för konto 1000-2999!", MsgBoxStyle.Exclamation, "Felmeddelande")
                Exit Sub
            End If
            Dim kontonamn As String = Trim(Mid(ComboBox1.Text, 5))

            If Me.TextBox1.Text = "" Then
                MsgBox("Ingående saldo måste anges.")
                Exit Sub
            End If
            ' Amounts of one billion or more are rejected here, before anything in konto is
            ' changed.
            If Math.Abs(Value(Me.TextBox1.Text)) > 999999999.99 Then
                MsgBox("Felaktig beloppangivelse! Belopp < 1 miljard tillåtet. ", MsgBoxStyle.Exclamation, "Felmeddelande")
                Exit Sub
            End If

            ' The current balance already includes the old opening balance, so that is taken out
            ' and the new one added: current 500 with opening 200 and new opening 300 gives 500 −
            ' 200 + 300 = 600. The old values are kept for the rollbacks below.
            vald_ing_saldo = konto(kontonr).ing_saldo
            vald_saldo = konto(kontonr).akt_saldo
            konto(kontonr).akt_saldo = konto(kontonr).akt_saldo - konto(kontonr).ing_saldo
            konto(kontonr).ing_saldo = SalToVal(Me.TextBox1.Text)
            konto(kontonr).akt_saldo = konto(kontonr).akt_saldo + konto(kontonr).ing_saldo

            ' The new current balance can exceed the limit even when the entered amount does not,
            ' so it is checked separately and undone.
            If Math.Abs(konto(kontonr).akt_saldo) > 999999999.99 Then
                konto(kontonr).akt_saldo = vald_saldo
                konto(kontonr).ing_saldo = vald_ing_saldo
                MsgBox("Felaktig beloppangivelse! Saldo < 1 miljard tillåtet. ", MsgBoxStyle.Exclamation, "Felmeddelande")
                Exit Sub
            End If
            ' The name is saved only once the amounts are accepted. Only KontoPut is covered by
            ' this handler, which puts the old name and balances back.
            vald_namn = konto(kontonr).namn
            konto(kontonr).namn = kontonamn
            On Error GoTo Badinput


            KontoPut(kontonr)

            ComboBox1.Text = ""
            TextBox1.Text = ""
            ComboBox1.Focus()
            Exit Sub

Badinput:

            konto(kontonr).namn = vald_namn
            konto(kontonr).akt_saldo = vald_saldo
            konto(kontonr).ing_saldo = vald_ing_saldo
            MsgBox("Felaktig inmatning!", MsgBoxStyle.Exclamation, "Felmeddelande")
            Exit Sub

        End If
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        ' Uppercases letters as they are typed, so a name typed after the number is saved in
        ' capitals.
        If Char.IsLower(e.KeyChar) Then e.KeyChar = (e.KeyChar.ToString.ToUpper)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' A typed point becomes a decimal comma; every other key except digits, comma, plus, minus
        ' and control keys such as Backspace is discarded.
        If e.KeyChar.ToString.Equals(".") Then e.KeyChar = ","
        If Not (Char.IsNumber(e.KeyChar) Or e.KeyChar.ToString.Equals(",") Or e.KeyChar.ToString.Equals("+") _
                   Or e.KeyChar.ToString.Equals("-") Or Char.IsControl(e.KeyChar)) Then e.Handled = True
    End Sub
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave
        ' Normalises the entered text to the fixed two-decimal format by parsing and re-formatting
        ' it.
        TextBox1.Text = ValToSal(SalToVal(TextBox1.Text), "#######0.00")
    End Sub

    Private Sub ComboBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyUp
        If ComboBox1.Text = "" Then Exit Sub
        Dim typedText As String = Trim(ComboBox1.Text)
        ' Backspace and Delete skip the completion, otherwise the removed characters would be
        ' filled straight back in.
        If e.KeyValue = Keys.Back Or e.KeyValue = Keys.Delete Then Exit Sub
        Dim i As Integer
        ' Completes to the first named account, in number order, whose number starts with the
        ' typed text, and selects the added part so the next keystroke replaces it: typing "19"
        ' with 1910 named KASSA gives "1910 KASSA", selection starting at 2 with length 8.
        For i = 1000 To 2999
            If Mid(i.ToString, 1, Len(Me.ComboBox1.Text)) = Me.ComboBox1.Text And (Trim(konto(i).namn)) <> "" Then
                Me.ComboBox1.Text = i.ToString & " " & Trim(konto(i).namn)
                Me.ComboBox1.SelectionLength = Len(Trim(Me.ComboBox1.Text)) - Len((typedText))
                Me.ComboBox1.SelectionStart = Len(typedText)
                Exit For
            End If
        Next

        ' Once a number is present, shows that account's stored opening balance for editing.
        If Len(Me.ComboBox1.Text) > 4 Then
            Dim kontonr As Integer = Val(Mid(Me.ComboBox1.Text, 1, 5))
            Me.TextBox1.Text = ValToSal(konto(kontonr).ing_saldo, "#######0.00")
        End If
    End Sub

    Private Sub ComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        ' Also runs when the text is set by the completion or by clearing, so the amount box
        ' follows every change; an empty box fails the length test and is left alone.
        If Len(Me.ComboBox1.Text) > 4 Then
            Dim kontonr As Integer = Val(Mid(Me.ComboBox1.Text, 1, 5))
            Me.TextBox1.Text = ValToSal(konto(kontonr).ing_saldo, "#######0.00")
        End If
    End Sub


End Class
