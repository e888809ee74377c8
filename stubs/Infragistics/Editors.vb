' Stand-in for Infragistics controls (editors, calendar combo, scroll bar, progress bar, print preview), written from the program's calls.

Namespace Infragistics.Win.UltraWinEditors

    Public Enum NumericType
        [Integer]
        [Double]
        [Decimal]
        Currency
    End Enum

    ''' <summary>
    ''' A text box. A click puts it in edit mode: like the real editor it then hosts an edit control over
    ''' itself (ControlAdded), which takes the clicks and the typing and goes (ControlRemoved) when left.
    ''' </summary>
    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Private mEdit As TextBox

        Public Event ValueChanged As EventHandler

        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If mEdit IsNot Nothing AndAlso mEdit.Text <> Text Then mEdit.Text = Text
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>Enters edit mode if not in it; the click lands on the edit control, which raises the editor's Click too.</summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            If mEdit Is Nothing Then
                mEdit = New TextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None, .Font = Font, .Multiline = Multiline,
                    .ScrollBars = ScrollBars, .AcceptsReturn = AcceptsReturn, .ReadOnly = [ReadOnly], .PasswordChar = PasswordChar,
                    .UseSystemPasswordChar = UseSystemPasswordChar, .CharacterCasing = CharacterCasing, .MaxLength = MaxLength,
                    .TextAlign = TextAlign, .Text = Text}
                AddHandler mEdit.Click, Sub(s, a) RaiseClick(a)
                AddHandler mEdit.TextChanged, Sub(s, a) Text = mEdit.Text
                AddHandler mEdit.KeyDown, Sub(s, a) OnKeyDown(a)
                AddHandler mEdit.KeyPress, Sub(s, a) OnKeyPress(a)
                AddHandler mEdit.KeyUp, Sub(s, a) OnKeyUp(a)
                AddHandler mEdit.Leave, AddressOf OnEditLeave
                Controls.Add(mEdit)
                mEdit.Focus()
            End If
            InvokeOnClick(mEdit, e)
        End Sub

        Private Sub RaiseClick(e As EventArgs)
            MyBase.OnClick(e)
        End Sub

        ''' <summary>Leaves edit mode: the edit control goes.</summary>
        Private Sub OnEditLeave(sender As Object, e As EventArgs)
            If sender IsNot mEdit Then Return
            mEdit = Nothing
            Controls.Remove(CType(sender, Control))
            CType(sender, Control).Dispose()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A text box that takes a number; it shows 0 until a number is typed (and again when left empty); Value is the number.</summary>
    Public Class UltraNumericEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Property NumericType As NumericType
        Public Property PromptChar As Char

        Public Sub New()
            Text = "0"
        End Sub

        Public Property Value As Object
            Get
                Dim d As Decimal
                Decimal.TryParse(Text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d)
                Select Case NumericType
                    Case NumericType.Integer : Return CInt(d)
                    Case NumericType.Double : Return CDbl(d)
                    Case Else : Return d
                End Select
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value), "0", Convert.ToString(value))
            End Set
        End Property

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Text.Trim() = "" Then Text = "0"
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            ' Keys are checked one at a time, so pasted text and repeated signs or separators
            ' still get in, and text that does not parse reads back as 0 from Value, whereas the
            ' real editor restricts typing by its mask.
            If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse "-.,$".Contains(e.KeyChar)) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A text box that takes an amount; Value is a Decimal (0 when empty).</summary>
    Public Class UltraCurrencyEditor
        Inherits TextBox
        Implements ISupportInitialize

        ''' <summary>
        ''' MaskInput and PromptChar are kept but never applied, whereas the real editor formats and
        ''' limits typing by its mask.
        ''' </summary>
        Public Property MaskInput As String
        Public Property PromptChar As Char

        Public Property Value As Object
            Get
                Dim d As Decimal
                Decimal.TryParse(Text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d)
                Return d
            End Get
            Set(value As Object)
                Text = If(IsNumeric(value), CDec(value).ToString("0.00"), Convert.ToString(value))
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse "-.,$".Contains(e.KeyChar)) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraCheckEditor
        Inherits CheckBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A date picker whose Value may be Nothing (shown blank).</summary>
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        Private mValue As Object = Date.Today
        Private mSetting As Boolean
        Private ReadOnly mApp As New AppearanceHolder(Sub() Appearance.ApplyTo(Me))

        Public Property [ReadOnly] As Boolean

        Public Property Appearance As Appearance
            Get
                Return mApp.Value
            End Get
            Set(value As Appearance)
                mApp.Value = value
            End Set
        End Property

        Public Shadows Property Value As Object
            Get
                Return mValue
            End Get
            Set(value As Object)
                Dim old = mValue
                mSetting = True
                Try
                    If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value).Trim() = "") Then
                        mValue = Nothing
                    Else
                        mValue = CDate(value)
                    End If
                    If mValue Is Nothing OrElse CDate(mValue) < MinimumDateTime OrElse CDate(mValue) > MaximumDateTime Then
                        Format = DateTimePickerFormat.Custom
                        CustomFormat = " "
                    Else
                        Format = DateTimePickerFormat.Short
                        MyBase.Value = CDate(mValue)
                    End If
                Finally
                    mSetting = False
                End Try
                If Not Object.Equals(old, mValue) Then MyBase.OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property DateTime As Date
            Get
                Return If(mValue Is Nothing, MyBase.Value, CDate(mValue))
            End Get
            Set(value As Date)
                Me.Value = value
            End Set
        End Property

        ''' <summary>Empties the editor: it then holds no date.</summary>
        Public Overrides Sub ResetText()
            Me.Value = Nothing
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            If mSetting Then Return
            If [ReadOnly] AndAlso mValue IsNot Nothing Then
                Me.Value = mValue
                Return
            End If
            mValue = MyBase.Value
            Format = DateTimePickerFormat.Short
            MyBase.OnValueChanged(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A drop-down list; a table bound without DisplayMember shows its first column.</summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                Dim t = If(TryCast(value, DataTable), TryCast(value, DataSet)?.Tables(0))
                If t IsNot Nothing AndAlso DisplayMember = "" AndAlso t.Columns.Count > 0 Then DisplayMember = t.Columns(0).ColumnName
                MyBase.DataSource = If(t, value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraPictureBox
        Inherits PictureBox

        Public Property BorderShadowColor As Color

        Public Shadows Property Image As Object
            Get
                Return MyBase.Image
            End Get
            Set(value As Object)
                MyBase.Image = TryCast(value, Image)
            End Set
        End Property
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule

    Namespace CalendarCombo
        Public Class DateButton
        End Class
    End Namespace

    Public Class UltraCalendarCombo
        Inherits UltraWinEditors.UltraDateTimeEditor

        ''' <summary>
        ''' Date buttons added to this list are never shown, unlike the real calendar combo, which
        ''' draws them in its drop-down.
        ''' </summary>
        Public ReadOnly Property DateButtons As New List(Of CalendarCombo.DateButton)
        Public Property NonAutoSizeHeight As Integer
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinScrollBar

    Public Class ScrollBarInfo
        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' Orientation is ignored: the bar derives from VScrollBar and stays vertical, while the
        ''' real scroll bar can be horizontal.
        ''' </summary>
        Public Property Orientation As Orientation
        Public Property ScrollTipsEnabled As Boolean
        Public Property SetFocusOnClick As Boolean
    End Class

    Public Class UltraScrollBar
        Inherits VScrollBar
        Implements ISupportInitialize

        Public ReadOnly Property ScrollBarInfo As New ScrollBarInfo
        Public Property NonAutoSize As Size

        Public Sub Initialize(min As Integer, max As Integer, smallChange As Integer, largeChange As Integer)
            Me.Minimum = min : Me.Maximum = max : Me.SmallChange = smallChange : Me.LargeChange = largeChange
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
    End Class

End Namespace

Namespace Infragistics.Win.Printing

    Public Class UltraPrintPreviewDialog
        Inherits PrintPreviewDialog

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Shows the preview; the preview needs an installed printer, so without one it says so instead.</summary>
        Public Shadows Function ShowDialog() As DialogResult
            If Document IsNot Nothing AndAlso Not Document.PrinterSettings.IsValid Then
                MessageBox.Show("No printer is installed, so the print preview cannot be shown.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return DialogResult.Cancel
            End If
            Return MyBase.ShowDialog()
        End Function
    End Class

End Namespace
