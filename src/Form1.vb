' Turns a day, month and year typed into three text boxes into a Portuguese date phrase: the
' weekday, the day in words, the month name and the year in words. The button handler parses the
' fields as a pt-BR date, spells the day and year with the recursive getInteiroPorExtenso, and
' takes the month and weekday names from the culture. Any failure along that path is shown in a
' message box and focus returns to the day field. The key handlers limit the three fields to
' digits and backspace, and Enter acts as Tab.
Imports System.Globalization

Public Class Form1
    Private Sub btnConverter_Click(sender As Object, e As EventArgs) Handles btnConverter.Click
        Dim ano As Integer
        Dim anos As String
        Dim strData As String
        Dim retorno As String
        Try
            Dim dtAtual As Date
            Dim dtFormatada As DateTimeFormatInfo
            Dim ptBR As CultureInfo
            Dim dia As Integer
            Dim dsMes As String
            Dim dsSemana As String
            Dim dias As String

            ptBR = New CultureInfo("pt-BR")
            dtFormatada = ptBR.DateTimeFormat

            ' Joins the fields as day-month-year with hyphens, the order the pt-BR parse below
            ' expects.
            strData = txtDia.Text & "-" & txtMes.Text & "-" & txtAno.Text

            ' Convert.ToDateTime reads the string in ptBR, so it is day, month and year whatever
            ' the system culture is. Invalid input such as day 31 in a 30-day month throws here.
            dtAtual = Convert.ToDateTime(strData, ptBR)

            dia = dtAtual.Day
            ano = dtAtual.Year

            dias = getInteiroPorExtenso(dia)
            anos = getInteiroPorExtenso(ano)
            ' ToTitleCase capitalizes the culture's month and weekday names before they are placed
            ' in the phrase.
            dsMes = ptBR.TextInfo.ToTitleCase(dtFormatada.GetMonthName(dtAtual.Month))
            dsSemana = ptBR.TextInfo.ToTitleCase(dtFormatada.GetDayName(dtAtual.DayOfWeek))

            retorno = dsSemana & "," & dias & " de " & dsMes & " de " & anos

            txtResultado.Text = retorno

        Catch ex As Exception
            ' Catches both parse errors and exceptions rethrown by getInteiroPorExtenso.
            MessageBox.Show("Erro : " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returns focus to the first field so the date can be typed again.
            txtDia.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Spells a positive integer in Portuguese by range, recursing on the remainder. For example,
    ''' 2024 takes the thousands branch with mil = 24, giving getInteiroPorExtenso(2) ("Dois "),
    ''' then "Mil e ", then getInteiroPorExtenso(24) ("Vinte e Quatro "). Zero and negatives throw.
    ''' Values above 999999 return an empty string.
    ''' </summary>
    Function getInteiroPorExtenso(ByVal _numero As Integer) As String
        Try
            Dim resultado As String
            Dim unidades As String
            Dim dezenas As String
            Dim centenas As String
            Dim mil As Integer
            Select Case _numero
                Case Is < 0
                    Throw New Exception("Valor inválido")
                Case 0
                    Throw New Exception("Valor inválido")
                Case 1 To 19 'de um a dezenove
                    Dim A As String() = New String() {"Um", "Dois", "Três", "Quatro", "Cinco", "Seis", "Sete", "Oito", "Nove", "Dez", "Onze", "Doze", "Treze", "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito", "Dezenove"}
                    ' Words 1 to 19 are indexed from zero, so 7 reads A(6), "Sete".
                    unidades = A(_numero - 1)
                    resultado = unidades & " "
                Case 20 To 99 'de vinte a noventa e nove
                    Dim A As String() = New String() {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta", "Setenta", "Oitenta", "Noventa"}
                    If _numero Mod 10 = 0 Then
                        ' Tens start at twenty, hence the minus 2: for 35, 35 \ 10 = 3, giving
                        ' A(1), "Trinta".
                        dezenas = A((_numero \ 10) - 2)
                        resultado = dezenas
                    Else
                        dezenas = A((_numero \ 10) - 2)
                        ' The units digit recurses into the 1 to 19 case.
                        resultado = dezenas & " e " & getInteiroPorExtenso(_numero Mod 10)
                    End If
                Case 100
                    resultado = "Cem"
                Case 101 To 999 ' de cento e um a novecentos e noventa e nove
                    Dim A As String() = New String() {"Cento", "Duzentos", "Trezentos", "Quatrocentos", "Quinhentos", "Seiscentos", "Setecentos", "Oitocentos", "Novecentos"}
                    If _numero Mod 100 = 0 Then
                        ' For 300, 300 \ 100 = 3 and A(2) is "Trezentos". 100 itself is caught
                        ' above as "Cem".
                        centenas = A((_numero \ 100) - 1)
                        resultado = centenas & " "
                    Else
                        centenas = A((_numero \ 100) - 1)
                        ' For 150, "Cento e " is followed by the spelling of 50, "Cinquenta".
                        resultado = centenas & " e " & getInteiroPorExtenso(_numero Mod 100)
                    End If
                Case 1000 To 1999 ' de mil a mil novecentos e noventa e nove
                    mil = _numero Mod 1000
                    If mil = 0 Then
                        resultado = "Mil"
                    ElseIf mil <= 100 Then
                        resultado = "Mil e " & getInteiroPorExtenso(_numero Mod 1000)
                    Else
                        resultado = "Mil  " & getInteiroPorExtenso(_numero Mod 1000)
                    End If
                Case 2000 To 999999 ' de dois mil a novecentos e noventa e nove mil
                    mil = _numero Mod 1000
                    If mil = 0 Then
                        ' The thousands count is spelled recursively, so 20000 spells 20 and then
                        ' appends "Mil".
                        resultado = getInteiroPorExtenso(_numero \ 1000) & "Mil"
                    ElseIf mil <= 100 Then
                        resultado = getInteiroPorExtenso(_numero \ 1000) & "Mil e " & getInteiroPorExtenso(_numero Mod 1000)
                    Else
                        resultado = getInteiroPorExtenso(_numero \ 1000) & "Mil " & getInteiroPorExtenso(_numero Mod 1000)
                    End If
                Case Else
                    resultado = ""
            End Select
            Return resultado
        Catch ex As Exception
            ' Rethrows so the calling button handler shows the message.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps 1 to 12 to a month name with a trailing space. Zero and negatives throw, and values
    ''' above 12 give an empty string.
    ''' </summary>
    Public Function getMesPorExtenso(ByVal _numero As Integer) As String
        Try
            Dim resultado As String
            Select Case _numero
                Case Is < 0
                    Throw New Exception("Valor inválido")
                Case 0
                    Throw New Exception("Valor inválido")
                Case 1 To 12 '1 .. 12
                    Dim A As String() = New String() {"Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}
                    resultado = A(_numero - 1) & " "
                Case Else
                    resultado = ""
            End Select
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub txtDia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDia.KeyPress
        ' Setting Handled drops the keystroke, so only numeric characters and backspace reach the
        ' box.
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtMes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMes.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAno.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub Form1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed and replaced by a Tab keystroke, moving focus to the next control in
        ' tab order.
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
End Class
