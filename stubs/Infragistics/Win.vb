' Stand-in for Infragistics controls (Infragistics.Win: Appearance and shared enums), written from the program's calls.

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        Dotted
        Dashed
        Etched
        Rounded1
        Rounded1Etched
        Rounded4
    End Enum

    Public Enum GradientStyle
        [Default]
        None
        Horizontal
        Vertical
        Elliptical
        ForwardDiagonal
        BackwardDiagonal
    End Enum

    Public Enum GradientAlignment
        [Default]
        Element
        Client
        Form
    End Enum

    Public Enum TextTrimming
        [Default]
        None
        EllipsisCharacter
        Word
    End Enum

    Public Enum HeaderStyle
        [Default]
        Standard
        WindowsXPCommand
        XPThemed
        WindowsXPCommandButton
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        [Default]
        Standard
    End Enum

    Public Enum UIElementButtonStyle
        [Default]
        Borderless
        Button3D
    End Enum

    Public Enum AutoCompleteMode
        [Default]
        None
        Suggest
        Append
        SuggestAppend
    End Enum

    ''' <summary>Font settings of an Appearance.</summary>
    Public Class FontData
        Private mBold, mName As String
        Private mSize As Single
        Friend Owner As Appearance

        Public Property BoldAsString As String
            Get
                Return mBold
            End Get
            Set(value As String)
                mBold = value : Owner?.OnChanged()
            End Set
        End Property

        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = value : Owner?.OnChanged()
            End Set
        End Property

        Public Property SizeInPoints As Single
            Get
                Return mSize
            End Get
            Set(value As Single)
                mSize = value : Owner?.OnChanged()
            End Set
        End Property

        ''' <summary>The base font changed by what is set here (Nothing when nothing is set).</summary>
        Friend Function Apply(baseFont As Font) As Font
            If mBold Is Nothing AndAlso mName Is Nothing AndAlso mSize = 0 Then Return Nothing
            Dim style = baseFont.Style
            ' Any set value other than "True", including "Default", clears bold in this stub,
            ' while Infragistics reads Default as leaving the inherited weight unchanged.
            If mBold IsNot Nothing Then style = If(String.Equals(mBold, "True", StringComparison.OrdinalIgnoreCase), style Or FontStyle.Bold, style And Not FontStyle.Bold)
            Return New Font(If(mName, baseFont.FontFamily.Name), If(mSize > 0, mSize, baseFont.SizeInPoints), style)
        End Function
    End Class

    ''' <summary>A bag of look settings; the control owning it applies them whenever one changes.</summary>
    Public Class Appearance
        Private mBack, mBack2, mBorder, mFore, mForeDisabled As Color
        Private mImage As Object
        Private mHAlign As HAlign
        Private mVAlign As String
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property TextTrimming As TextTrimming
        Public ReadOnly Property FontData As New FontData With {.Owner = Me}

        Public Event Changed As EventHandler

        Public Sub New()
        End Sub

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property BackColor As Color
            Get
                Return mBack
            End Get
            Set(value As Color)
                mBack = value : OnChanged()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return mBack2
            End Get
            Set(value As Color)
                mBack2 = value : OnChanged()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return mBorder
            End Get
            Set(value As Color)
                mBorder = value : OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mFore
            End Get
            Set(value As Color)
                mFore = value : OnChanged()
            End Set
        End Property

        Public Property ForeColorDisabled As Color
            Get
                Return mForeDisabled
            End Get
            Set(value As Color)
                mForeDisabled = value : OnChanged()
            End Set
        End Property

        Public Property Image As Object
            Get
                Return mImage
            End Get
            Set(value As Object)
                mImage = value : OnChanged()
            End Set
        End Property

        Public Property TextHAlign As HAlign
            Get
                Return mHAlign
            End Get
            Set(value As HAlign)
                mHAlign = value : OnChanged()
            End Set
        End Property

        Public Property TextHAlignAsString As String
            Get
                Return mHAlign.ToString()
            End Get
            Set(value As String)
                TextHAlign = CType([Enum].Parse(GetType(HAlign), value, True), HAlign)
            End Set
        End Property

        Public Property TextVAlignAsString As String
            Get
                Return mVAlign
            End Get
            Set(value As String)
                mVAlign = value : OnChanged()
            End Set
        End Property

        Friend Function Alignment() As ContentAlignment
            Dim h = If(mHAlign = HAlign.Right, 2, If(mHAlign = HAlign.Center, 1, 0))
            Dim v = If(String.Equals(mVAlign, "Middle", StringComparison.OrdinalIgnoreCase), 1, If(String.Equals(mVAlign, "Bottom", StringComparison.OrdinalIgnoreCase), 2, 0))
            Return CType(1 << (v * 4 + h), ContentAlignment)
        End Function

        ''' <summary>Puts the set colours, font, alignment and image on a control.</summary>
        Friend Sub ApplyTo(c As Control)
            ' Only fore and back colour, font, label alignment and image reach the control.
            ' BorderColor, BackColor2, the gradient settings, ForeColorDisabled and TextTrimming
            ' are stored but never drawn, whereas Infragistics controls paint borders, gradients
            ' and disabled text with them.
            If Not mFore.IsEmpty Then c.ForeColor = mFore
            If Not mBack.IsEmpty Then c.BackColor = mBack
            Dim f = FontData.Apply(c.Font)
            If f IsNot Nothing Then c.Font = f
            ' Only a System.Drawing.Image is shown here. An image-list index or key, which
            ' Infragistics also accepts in Image, is ignored.
            Dim img = TryCast(mImage, Image)
            If TypeOf c Is Label Then
                If mHAlign <> HAlign.Default OrElse mVAlign IsNot Nothing Then CType(c, Label).TextAlign = Alignment()
                If img IsNot Nothing Then CType(c, Label).Image = img
            ElseIf TypeOf c Is ButtonBase AndAlso img IsNot Nothing Then
                CType(c, ButtonBase).Image = img
            End If
        End Sub
    End Class

    ''' <summary>Hooks an Appearance to the control it styles.</summary>
    Friend Class AppearanceHolder
        Private mApp As Appearance
        Private ReadOnly mApply As Action

        Sub New(apply As Action)
            mApply = apply
            mApp = New Appearance()
            AddHandler mApp.Changed, AddressOf OnChanged
        End Sub

        Property Value As Appearance
            Get
                Return mApp
            End Get
            Set(v As Appearance)
                If mApp IsNot Nothing Then RemoveHandler mApp.Changed, AddressOf OnChanged
                mApp = If(v, New Appearance())
                AddHandler mApp.Changed, AddressOf OnChanged
                mApply()
            End Set
        End Property

        Private Sub OnChanged(sender As Object, e As EventArgs)
            mApply()
        End Sub
    End Class

End Namespace
