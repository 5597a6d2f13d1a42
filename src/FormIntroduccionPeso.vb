''' <summary>
''' Collects a number by keeping the raw typed digits in the text box's Tag and rebuilding the
''' visible text after every key. KeyDown appends, clears or trims those digits, then formats them
''' through FormateaStringConDP_IntroPeso, which scales them by the decimal count in miDP. Enter or
''' the OK button run OK, which parses the shown text into valor and closes the dialog with an OK
''' result. Cancel sets valor to 0. miDP is already read when the form loads.
''' </summary>
Public Class FormIntroduccionPeso


    Public miDP As String
    Public valor As Double

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        OK()
    End Sub

    ''' <summary>
    ''' Divides the raw integer by 10 to the power of miDP only for "1" to "4": Tag "1234" with miDP
    ''' "2" gives 12.34, shown with two fixed decimals. Other values leave it unscaled, and a
    ''' non-numeric miDP falls back to plain conversion.
    ''' </summary>
    Private Function FormateaStringConDP_IntroPeso(ByVal valor As Double) As String
        Dim miDP2 As String

        miDP2 = Me.miDP
        Select Case Me.miDP
            Case "0"

            Case "1"
                valor /= 10

            Case "2"
                valor /= 100

            Case "3"
                valor /= 1000

            Case "4"
                valor /= 10000

            Case Else

        End Select

        If (IsNumeric(miDP2)) Then
            Return valor.ToString("F" + miDP2)
        Else
            Return CStr(valor)
        End If

    End Function

    Private Sub butCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancelar.Click
        valor = 0

    End Sub

    Private Sub valortxt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles valortxt.KeyPress


    End Sub

    Private Sub valortxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles valortxt.KeyDown
        ' Suppressing the key press stops the box from inserting characters itself, so Text only
        ' changes through the formatting below.
        e.SuppressKeyPress = True

        Select Case e.KeyValue
            Case Keys.NumPad0, Keys.D0
                valortxt.Tag = CStr(valortxt.Tag) & "0"
            Case Keys.NumPad1, Keys.D1
                valortxt.Tag = CStr(valortxt.Tag) & "1"
            Case Keys.NumPad2, Keys.D2
                valortxt.Tag = CStr(valortxt.Tag) & "2"
            Case Keys.NumPad3, Keys.D3
                valortxt.Tag = CStr(valortxt.Tag) & "3"
            Case Keys.NumPad4, Keys.D4
                valortxt.Tag = CStr(valortxt.Tag) & "4"
            Case Keys.NumPad5, Keys.D5
                valortxt.Tag = CStr(valortxt.Tag) & "5"
            Case Keys.NumPad6, Keys.D6
                valortxt.Tag = CStr(valortxt.Tag) & "6"
            Case Keys.NumPad7, Keys.D7
                valortxt.Tag = CStr(valortxt.Tag) & "7"
            Case Keys.NumPad8, Keys.D8
                valortxt.Tag = CStr(valortxt.Tag) & "8"
            Case Keys.NumPad9, Keys.D9
                valortxt.Tag = CStr(valortxt.Tag) & "9"

        End Select

        If ((e.KeyCode = Keys.Delete) Or (e.KeyCode = Keys.Escape)) Then
            valortxt.Tag = ""

        End If

        If ((e.KeyCode = Keys.Back) AndAlso (CStr(valortxt.Tag) <> "")) Then
            valortxt.Tag = valortxt.Tag.ToString.Substring(0, Len(valortxt.Tag) - 1)

        End If

        If (e.KeyCode = Keys.Enter) Then
            OK()
        End If

        ' Runs after every key, including non-digits. An empty Tag shows a formatted zero.
        If (CStr(valortxt.Tag) <> "") Then
            valortxt.Text = FormateaStringConDP_IntroPeso(CDbl(valortxt.Tag))
        Else
            valortxt.Text = FormateaStringConDP_IntroPeso(0)

        End If

        valortxt.SelectionStart = Len(valortxt.Text)

    End Sub

    Private Sub OK()
        If IsNumeric(valortxt.Text) Then
            Dim s As String = valortxt.Text
            Dim totalDecimales As Integer = 0
            Dim flagAntesDecimales As Boolean = False


            ' Reads the text left to right, skipping the separator and counting the digits after
            ' it. "12.34" builds 1234 with two decimals, and the division below turns that into
            ' 12.34.
            For i As Integer = 1 To s.Length
                If Mid(s, i, 1) = "," Or Mid(s, i, 1) = "." Then
                    flagAntesDecimales = True

                Else
                    If flagAntesDecimales Then totalDecimales += 1

                    valor *= 10
                    valor += (CLng(Mid(s, i, 1)) And 15)
                End If
            Next i


            valor /= (10 ^ totalDecimales)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub valortxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles valortxt.Click
        valortxt.SelectionStart = Len(valortxt.Text)

    End Sub

    Private Sub FormIntroduccionPeso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        valortxt.Text = FormateaStringConDP_IntroPeso(0)

    End Sub
End Class
