Imports System.Reflection

' Each test builds Form1 as the program does and runs one of the program's jobs.
' Run under Xvfb with a window manager, in the pt-BR culture (see README).
Public Class Form1Tests

    ''' <summary>
    ''' Shows a new Form1 and waits until it is the active form, so that Focus, ActiveControl and
    ''' SendKeys in the tests act on this window. If activation never happens, Esperar still returns
    ''' after its two-second cap, and the test goes on with an inactive window.
    ''' </summary>
    Private Shared Function NovaJanela() As Form1
        Dim form As New Form1()
        form.Show()
        form.Activate()
        Esperar(Function() Form.ActiveForm Is form)
        Return form
    End Function

    ' Runs the message loop until the condition holds, for two seconds at most.
    Private Shared Sub Esperar(condicao As Func(Of Boolean))
        ' The deadline is fixed before the loop, so a condition that never holds still ends the
        ' wait after about two seconds.
        Dim fim = Date.Now.AddSeconds(2)
        Do
            ' Pumping messages here lets Show, Activate and queued keystrokes take effect while
            ' the test thread waits.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until condicao() OrElse Date.Now > fim
    End Sub

    ' Clicks the button, closes the modal error box that the click opens and returns its text.
    Private Shared Function ConverterComErro(form As Form1) As String
        Dim mensagem As String = Nothing
        ' This WinForms Timer ticks on the UI thread. Its ticks still run while PerformClick is
        ' blocked inside the modal box's own message loop, so the handler can reach the box about
        ' 100 ms after it opens.
        Using relogio As New Timer With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each aberta As Form In Application.OpenForms
                        If aberta IsNot form Then
                            ' Reflection reads the open box's non-public instance string fields.
                            ' The one starting with "Erro : " is taken as the shown text.
                            For Each campo In aberta.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                Dim valor = TryCast(campo.GetValue(aberta), String)
                                If valor IsNot Nothing AndAlso valor.StartsWith("Erro : ") Then mensagem = valor
                            Next
                            ' Closing the box ends its modal loop, so PerformClick returns. Only
                            ' the first form other than Form1 is handled on each tick.
                            aberta.Close()
                            Exit For
                        End If
                    Next
                End Sub
            relogio.Start()
            form.btnConverter.PerformClick()
        End Using
        ' Stays Nothing when no field matched. Assert.StartsWith then fails.
        Return mensagem
    End Function

    <Fact>
    Sub StartOpensTheMainWindow()
        ' Running the My application object takes the same startup path as the program instead of
        ' creating Form1 directly.
        Dim app = Global.DataExtenso.My.MyProject.Application
        Dim titulo As String = Nothing
        Dim fechar As EventHandler =
            Sub()
                Dim janela = app.OpenForms.OfType(Of Form1)().FirstOrDefault()
                ' Idle fires repeatedly, and the Nothing check makes the handler read and close
                ' the window only once.
                If titulo Is Nothing AndAlso janela IsNot Nothing Then
                    titulo = janela.Text
                    ' Closing the main form ends app.Run, so the test continues to the assertion.
                    janela.Close()
                End If
            End Sub
        AddHandler Application.Idle, fechar
        Try
            app.Run(New String() {})
        Finally
            ' Application.Idle is shared, so the handler is removed even on failure to keep it
            ' from acting in later tests.
            RemoveHandler Application.Idle, fechar
        End Try
        Assert.Equal("Converte Datas para Extenso", titulo)
    End Sub

    ' The date is read as day, month and year whatever the system culture is.
    <Theory>
    <InlineData("pt-BR", "15", "12", "Terça-Feira,Quinze  de Dezembro de Dois Mil e Vinte e Seis ")>
    <InlineData("en-US", "5", "3", "Quinta-Feira,Cinco  de Março de Dois Mil e Vinte e Seis ")>
    Sub ConvertWritesTheDateInWords(cultura As String, dia As String, mes As String, esperado As String)
        ' The culture is per thread. It is restored in Finally so other tests keep pt-BR.
        Dim anterior = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(cultura)
        Try
            Using form = NovaJanela()
                form.txtDia.Text = dia
                form.txtMes.Text = mes
                form.txtAno.Text = "2026"
                form.btnConverter.PerformClick()
                Assert.Equal(esperado, form.txtResultado.Text)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = anterior
        End Try
    End Sub

    ''' <summary>
    ''' The first case is a day April lacks, and the second has an empty year.
    ''' </summary>
    <Theory>
    <InlineData("31", "04", "2025")>
    <InlineData("15", "12", "")>
    Sub BadDateShowsTheErrorAndFocusesTheDay(dia As String, mes As String, ano As String)
        Using form = NovaJanela()
            form.txtDia.Text = dia
            form.txtMes.Text = mes
            form.txtAno.Text = ano
            ' Focus starts on the year, so finding txtDia active afterwards shows that the error
            ' path moved it.
            form.txtAno.Focus()
            Assert.StartsWith("Erro : ", ConverterComErro(form))
            Assert.Equal("", form.txtResultado.Text)
            Assert.Same(form.txtDia, form.ActiveControl)
        End Using
    End Sub

    <Fact>
    Sub BoxesTakeOnlyDigitsAndBackspace()
        Using form = NovaJanela()
            For Each caixa In {form.txtDia, form.txtMes, form.txtAno}
                caixa.Focus()
                ' With only digits and Backspace accepted, the input "1a{BACKSPACE}2b3" gives "1",
                ' then drops "a", erases "1" and keeps "2" and "3", leaving "23". If letters were
                ' accepted, the result would be "12b3".
                SendKeys.SendWait("1a{BACKSPACE}2b3")
                Esperar(Function() caixa.Text = "23")
                Assert.Equal("23", caixa.Text)
            Next
        End Using
    End Sub

    ' Tab moves the focus only in the form's own message loop, so this test runs one.
    <Fact>
    Sub EnterMovesFromDayToMonthToYearAndSkipsTheButton()
        Dim focos As New List(Of String)
        Dim tiques = 0
        Using form As New Form1(), relogio As New Timer With {.Interval = 200}
            AddHandler relogio.Tick,
                Sub()
                    tiques += 1
                    ' Acts once the form is active, or after 25 ticks (about five seconds) anyway.
                    If Form.ActiveForm IsNot form AndAlso tiques < 25 Then Return
                    If focos.Count = 0 Then form.txtDia.Focus()
                    focos.Add(form.ActiveControl?.Name)
                    ' SendKeys.Send queues the key without blocking this loop. Five recorded names
                    ' mean four Enter presses, and the fifth shows focus wrapping back to txtDia.
                    If focos.Count = 5 Then form.Close() Else SendKeys.Send("{ENTER}")
                End Sub
            relogio.Start()
            Application.Run(form)
            ' Enter only moves focus, so every box stays empty.
            Assert.Equal("", form.txtDia.Text & form.txtMes.Text & form.txtAno.Text & form.txtResultado.Text)
        End Using
        Assert.Equal({"txtDia", "txtMes", "txtAno", "txtResultado", "txtDia"}, focos)
    End Sub

    ''' <summary>
    ''' The spacing is matched exactly, as in 1987, which has two spaces after "Mil". A value of
    ''' 1000000 yields an empty string.
    ''' </summary>
    <Theory>
    <InlineData(7, "Sete ")>
    <InlineData(40, "Quarenta")>
    <InlineData(45, "Quarenta e Cinco ")>
    <InlineData(100, "Cem")>
    <InlineData(300, "Trezentos ")>
    <InlineData(345, "Trezentos e Quarenta e Cinco ")>
    <InlineData(1000, "Mil")>
    <InlineData(1050, "Mil e Cinquenta")>
    <InlineData(1987, "Mil  Novecentos e Oitenta e Sete ")>
    <InlineData(5000, "Cinco Mil")>
    <InlineData(2024, "Dois Mil e Vinte e Quatro ")>
    <InlineData(999999, "Novecentos e Noventa e Nove Mil Novecentos e Noventa e Nove ")>
    <InlineData(1000000, "")>
    Sub GetInteiroPorExtensoSpellsEachRange(numero As Integer, esperado As String)
        ' The form is constructed but never shown, because these methods need no window.
        Using form As New Form1()
            Assert.Equal(esperado, form.getInteiroPorExtenso(numero))
        End Using
    End Sub

    <Theory>
    <InlineData(3, "Março ")>
    <InlineData(13, "")>
    Sub GetMesPorExtensoNamesTheMonth(numero As Integer, esperado As String)
        Using form As New Form1()
            Assert.Equal(esperado, form.getMesPorExtenso(numero))
        End Using
    End Sub

    <Fact>
    Sub ZeroAndNegativesAreInvalid()
        Using form As New Form1()
            For Each numero In {0, -1}
                ' Assert.Throws needs the exact type Exception, and both methods reject 0 and -1
                ' with the same message.
                Assert.Equal("Valor inválido", Assert.Throws(Of Exception)(Function() form.getInteiroPorExtenso(numero)).Message)
                Assert.Equal("Valor inválido", Assert.Throws(Of Exception)(Function() form.getMesPorExtenso(numero)).Message)
            Next
        End Using
    End Sub
End Class
