' Stand-in for the maker's WinForms validation helper: real validation of the controls it is given
' (required text, integer and decimal ranges, e-mail, custom checks), marking invalid ones.

Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace RenleTro.Windows.Forms

    Public Class FormValidator

        Public Delegate Function ValidateControlDelegate(ByVal Ctrl As Control) As Boolean

        Public Event ControlValidated(ByVal Ctrl As Control, ByVal isValid As Boolean)
        Public Event MovingFocusToControl(ByVal Ctrl As Control)

        ' One control's rule: Check runs on non-empty text only.
        Private Class Rule
            Public Order As Integer
            Public Required As Boolean
            Public FocusOnError As Boolean
            Public Check As Func(Of Control, Boolean)
            Public OriginalBackColor As Color
        End Class

        Private Shared _instance As FormValidator
        Private ReadOnly _rules As New Dictionary(Of Control, Rule)
        Private _nextOrder As Integer

        Public Shared Function GetInstance() As FormValidator
            If _instance Is Nothing Then _instance = New FormValidator()
            Return _instance
        End Function

        Public Sub New()
        End Sub

        ' --- registration ---

        Public Sub AddValidator(ByVal ctrl As Control, ByVal errorText As String, ByVal check As ValidateControlDelegate, ByVal required As Boolean)
            Register(ctrl, required, False, Function(c) check Is Nothing OrElse check(c))
        End Sub

        ' Plain text: only required-ness is checked.
        Public Sub AddValidator(ByVal ctrl As Control, ByVal errorText As String, ByVal name As String, ByVal required As Boolean)
            Register(ctrl, required, False, Nothing)
        End Sub

        ' Whole number from minValue to maxValue.
        Public Sub AddValidator(ByVal ctrl As Control, ByVal minValue As Integer, ByVal maxValue As Integer, ByVal defaultValue As Integer, ByVal required As Boolean, ByVal setDefault As Boolean)
            If setDefault Then ctrl.Text = defaultValue.ToString(CultureInfo.InvariantCulture)
            Register(ctrl, required, False, Function(c) InRange(c.Text, minValue, maxValue, 0))
        End Sub

        Public Sub setupTextBoxEventHandlers(ByVal box As TextBox, ByVal value As String)
            box.Text = value
            Register(box, True, True, Nothing)
        End Sub

        Public Sub setupRangeEventHandlers(ByVal box As TextBox, ByVal value As UInteger, ByVal minValue As UInteger, ByVal maxValue As UInteger, ByVal required As Boolean, ByVal focusOnError As Boolean)
            box.Text = value.ToString(CultureInfo.InvariantCulture)
            Register(box, required, focusOnError, Function(c) InRange(c.Text, minValue, maxValue, 0))
        End Sub

        Public Sub setupDoubleRangeEventHandlers(ByVal box As TextBox, ByVal value As Double, ByVal minValue As Double, ByVal maxValue As Double, ByVal decimals As Integer, ByVal required As Boolean, ByVal focusOnError As Boolean)
            box.Text = value.ToString("F" & Math.Max(decimals, 0), CultureInfo.InvariantCulture)
            Register(box, required, focusOnError, Function(c) InRange(c.Text, minValue, maxValue, decimals))
        End Sub

        ' Empty is allowed; otherwise a plain address (name@domain.tld).
        Public Sub setupEmailEventHandlers(ByVal box As TextBox, ByVal value As String)
            box.Text = value
            Register(box, False, True, Function(c) Regex.IsMatch(c.Text.Trim(), "^[^@\s]+@[^@\s]+\.[^@\s.]+$"))
        End Sub

        Public Sub AddControl(ByVal box As TextBox, ByVal value As String)
            setupTextBoxEventHandlers(box, value)
        End Sub

        ' The control is no longer validated; its marks are cleared.
        Public Sub RemoveControl(ByVal ctrl As Control)
            Dim rule As Rule = Nothing
            If ctrl Is Nothing OrElse Not _rules.TryGetValue(ctrl, rule) Then Return
            RemoveHandler ctrl.TextChanged, AddressOf OnTextChanged
            RemoveHandler ctrl.Validating, AddressOf OnValidating
            _rules.Remove(ctrl)
            ctrl.BackColor = rule.OriginalBackColor
        End Sub

        ' --- validation ---

        ' Checks every registered control inside container; focuses the first invalid one whose rule
        ' asks for it.
        ' Raises no ControlValidated (callers may call this from that event's handler).
        Public Function IsFormValid(ByVal container As Control) As Boolean
            Dim valid As Boolean = True
            Dim firstFocusable As Control = Nothing
            For Each pair In _rules.OrderBy(Function(p) p.Value.Order).ToList()
                Dim ctrl As Control = pair.Key
                If container IsNot Nothing AndAlso ctrl IsNot container AndAlso Not container.Contains(ctrl) Then Continue For
                If Run(ctrl, pair.Value) Then Continue For
                valid = False
                If firstFocusable Is Nothing AndAlso pair.Value.FocusOnError Then firstFocusable = ctrl
            Next
            If firstFocusable IsNot Nothing Then
                RaiseEvent MovingFocusToControl(firstFocusable)
                firstFocusable.Focus()
            End If
            Return valid
        End Function

        Private Sub Register(ByVal ctrl As Control, ByVal required As Boolean, ByVal focusOnError As Boolean, ByVal check As Func(Of Control, Boolean))
            If ctrl Is Nothing Then Throw New ArgumentNullException(NameOf(ctrl))
            Dim old As Rule = Nothing
            Dim original As Color = ctrl.BackColor
            If _rules.TryGetValue(ctrl, old) Then
                original = old.OriginalBackColor
            Else
                AddHandler ctrl.TextChanged, AddressOf OnTextChanged
                AddHandler ctrl.Validating, AddressOf OnValidating
            End If
            _nextOrder += 1
            _rules(ctrl) = New Rule With {
                .Order = _nextOrder, .Required = required, .FocusOnError = focusOnError,
                .Check = check, .OriginalBackColor = original}
        End Sub

        Private Sub OnTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            ValidateAndReport(CType(sender, Control))
        End Sub

        Private Sub OnValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
            ValidateAndReport(CType(sender, Control))
        End Sub

        Private Sub ValidateAndReport(ByVal ctrl As Control)
            Dim rule As Rule = Nothing
            If Not _rules.TryGetValue(ctrl, rule) Then Return
            Dim valid As Boolean = Run(ctrl, rule)
            RaiseEvent ControlValidated(ctrl, valid)
        End Sub

        ' Runs the rule and marks the control; True when valid.
        Private Function Run(ByVal ctrl As Control, ByVal rule As Rule) As Boolean
            Dim valid As Boolean
            If String.IsNullOrWhiteSpace(ctrl.Text) Then
                valid = Not rule.Required
            Else
                valid = rule.Check Is Nothing OrElse rule.Check(ctrl)
            End If
            ctrl.BackColor = If(valid, rule.OriginalBackColor, Color.MistyRose)
            Return valid
        End Function

        ' Text is a number (invariant culture) with at most `decimals` decimals, within [min, max].
        Private Shared Function InRange(ByVal text As String, ByVal min As Double, ByVal max As Double, ByVal decimals As Integer) As Boolean
            Dim t As String = text.Trim()
            Dim number As Double
            Dim styles As NumberStyles = NumberStyles.AllowLeadingSign Or If(decimals > 0, NumberStyles.AllowDecimalPoint, NumberStyles.None)
            If Not Double.TryParse(t, styles, CultureInfo.InvariantCulture, number) Then Return False
            Dim dot As Integer = t.IndexOf("."c)
            If dot >= 0 AndAlso t.Length - dot - 1 > decimals Then Return False
            Return number >= min AndAlso number <= max
        End Function

    End Class

End Namespace
