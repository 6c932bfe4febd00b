''' <summary>
''' Draws a horizontal line as a control whose background color is the line color and whose height
''' is the line thickness, placed by the coordinates X1, Y and X2. Setting X1, Y or BorderWidth
''' stores the value and calls prc_PosicionaMe, which moves the control and forces its height. The
''' LocationChanged and SizeChanged overrides copy designer moves and resizes back into the fields
''' and call it again, so the fields and the bounds stay in step. These nested calls end because the
''' second pass assigns the same location and height, which raises no further change event. Most
''' inherited layout and appearance properties are hidden from the Properties window, either by
''' forwarding them to the base or by shadowing them with private storage.
''' </summary>
Public Class sLine

#Region " Propiedades Ocultas "

    ''' <summary>
    ''' Browsable(False) keeps BackColor out of the Properties window, but it still forwards to the
    ''' base because BorderColor reads and writes it as the line color.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Overrides Property Anchor() As System.Windows.Forms.AnchorStyles
        Get
            Return MyBase.Anchor
        End Get
        Set(ByVal value As System.Windows.Forms.AnchorStyles)
            MyBase.Anchor = value
        End Set
    End Property

    ''' <summary>
    ''' Each Shadows property with an untyped field replaces the inherited member with an Object
    ''' value kept in its own private field. Code using an sLine reference reads and writes only
    ''' that field, and the base control's setting is left as it was.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Shadows Property AutoScroll
        Get
            Return _AutoScroll
        End Get
        Set(ByVal Value)
            _AutoScroll = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property AutoScrollMargin
        Get
            Return _AutoScrollMargin
        End Get
        Set(ByVal Value)
            _AutoScrollMargin = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property AutoScrollMinSize
        Get
            Return _AutoScrollMinSize
        End Get
        Set(ByVal Value)
            _AutoScrollMinSize = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property AutoSize
        Get
            Return _AutoSize
        End Get
        Set(ByVal Value)
            _AutoSize = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property AutoValidate
        Get
            Return _AutoValidate
        End Get
        Set(ByVal Value)
            _AutoValidate = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property BackgroundImage
        Get
            Return _BackgroundImage
        End Get
        Set(ByVal Value)
            _BackgroundImage = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property BackgroundImageLayout
        Get
            Return _BackgroundImageLayout
        End Get
        Set(ByVal Value)
            _BackgroundImageLayout = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property CausesValidation
        Get
            Return _CausesValidation
        End Get
        Set(ByVal Value)
            _CausesValidation = Value
        End Set
    End Property
    ''' <summary>
    ''' Dock still forwards to the base; the constructor sets it to None so the line keeps the
    ''' bounds that prc_PosicionaMe gives it.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Overrides Property Dock() As System.Windows.Forms.DockStyle
        Get
            Return MyBase.Dock
        End Get
        Set(ByVal value As System.Windows.Forms.DockStyle)
            MyBase.Dock = value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Enabled
        Get
            Return _Enabled
        End Get
        Set(ByVal Value)
            _Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' Font is shadowed with a typed field, so a font set here is not passed to the base control.
    ''' </summary>
    Private _Font As System.Drawing.Font
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Font() As System.Drawing.Font
        Get
            Return _Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            _Font = value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.ForeColor = value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property GenerateMember
        Get
            Return _GenerateMember
        End Get
        Set(ByVal Value)
            _GenerateMember = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property ErrorImage
        Get
            Return _ErrorImage
        End Get
        Set(ByVal Value)
            _ErrorImage = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Image
        Get
            Return _Image
        End Get
        Set(ByVal Value)
            _Image = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property ImageLocation
        Get
            Return _ImageLocation
        End Get
        Set(ByVal Value)
            _ImageLocation = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property InitialImage
        Get
            Return _InitialImage
        End Get
        Set(ByVal Value)
            _InitialImage = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property ImeMode
        Get
            Return _ImeMode
        End Get
        Set(ByVal Value)
            _ImeMode = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Locked
        Get
            Return _Locked
        End Get
        Set(ByVal Value)
            _Locked = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Margin
        Get
            Return _Margin
        End Get
        Set(ByVal Value)
            _Margin = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property MinimumSize
        Get
            Return _MinimumSize
        End Get
        Set(ByVal Value)
            _MinimumSize = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property MaximumSize
        Get
            Return _MaximumSize
        End Get
        Set(ByVal Value)
            _MaximumSize = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Padding
        Get
            Return _Padding
        End Get
        Set(ByVal Value)
            _Padding = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property RightToLeft
        Get
            Return _RightToLeft
        End Get
        Set(ByVal Value)
            _RightToLeft = Value
        End Set
    End Property
    ''' <summary>
    ''' SizeMode is hidden, but unlike the shadowed properties around it, it still forwards to the
    ''' base control's own SizeMode.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Shadows Property SizeMode
        Get
            Return MyBase.SizeMode
        End Get
        Set(ByVal Value)
            MyBase.SizeMode = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property TabIndex
        Get
            Return _TabIndex
        End Get
        Set(ByVal Value)
            _TabIndex = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property TabStop
        Get
            Return _TabStop
        End Get
        Set(ByVal Value)
            _TabStop = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property UseWaitCursor
        Get
            Return _UseWaitCursor
        End Get
        Set(ByVal Value)
            _UseWaitCursor = Value
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Shadows Property WaitOnLoad
        Get
            Return _WaitOnLoad
        End Get
        Set(ByVal Value)
            _WaitOnLoad = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading Height returns the thickness mBorderWidth rather than the base height, while writing
    ''' sets the base height. prc_PosicionaMe goes through this setter, so a height change there
    ''' raises SizeChanged. The Long value is narrowed to the base Integer height when it is
    ''' assigned.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Shadows Property Height() As Long
        Get
            Return mBorderWidth
        End Get
        Set(ByVal value As Long)
            MyBase.Height = value
        End Set
    End Property

    ''' <summary>
    ''' These fields have no type, so each is Object; they back the shadowed properties above and
    ''' nothing else in the class reads them.
    ''' </summary>
    Private _AutoScroll, _AutoScrollMargin, _AutoScrollMinSize, _AutoSize, _AutoValidate
    Private _BackgroundImage, _BackgroundImageLayout, _CausesValidation, _Enabled
    Private _GenerateMember, _ErrorImage, _Image, _ImageLocation, _InitialImage
    Private _ImeMode, _Locked, _Margin, _MinimumSize, _MaximumSize, _Padding, _RightToLeft
    Private _TabIndex, _TabStop, _UseWaitCursor, _WaitOnLoad
#End Region
    ''' <summary>
    ''' Left end of the line in parent coordinates; OnLocationChanged keeps it equal to Location.X.
    ''' </summary>
    Private mX1 As Integer = 10
    ''' <summary>
    ''' Holds the value last given to X2, or the width copied in by OnSizeChanged or
    ''' prc_PosicionaMe; the X2 getter does not read it.
    ''' </summary>
    Private mX2 As Integer = 0
    Private mY1 As Integer = 10
    ''' <summary>
    ''' Line thickness in pixels, applied as the control height.
    ''' </summary>
    Private mBorderWidth As Integer = 1
    <ComponentModel.DefaultValue(10), _
    ComponentModel.Description("Valor de la coordenada X del punto inicial"), _
    ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All), _
    ComponentModel.Category("Diseño")> _
    Public Property X1() As Integer
        Get
            Return mX1
        End Get
        Set(ByVal Value As Integer)
            mX1 = Value
            ' If the location changes, OnLocationChanged copies it back into mX1 and mY1 and runs
            ' this positioning once more.
            prc_PosicionaMe()
        End Set
    End Property
    ''' <summary>
    ''' Right end of the line. Reading it adds the current width to X1, so with X1 = 10 and a width
    ''' of 30 it returns 40.
    ''' </summary>
    <ComponentModel.Category("Diseño"), _
    ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All), _
    ComponentModel.DefaultValue(40), _
    ComponentModel.Description("Valor de la coordenada X del punto final")> _
    Public Property X2() As Integer
        Get
            Return mX1 + Size.Width
        End Get
        Set(ByVal Value As Integer)
            'Guarda el valor
            mX2 = Value
            ' Only a positive length resizes. X1 = 10 and X2 = 40 give a size of 30 by
            ' mBorderWidth, and OnSizeChanged then overwrites mX2 with the width, 30. X2 = 5
            ' leaves the size unchanged but still stores 5 in mX2.
            If mX2 - mX1 > 0 Then Me.Size = New System.Drawing.Size(mX2 - mX1, mBorderWidth)
        End Set
    End Property
    ''' <summary>
    ''' Top of the line; setting it moves the control through prc_PosicionaMe in the same way as X1.
    ''' </summary>
    <ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All), _
    ComponentModel.Description("Valor de la coordenada Y de la línea"), _
    ComponentModel.Category("Diseño"), _
    ComponentModel.DefaultValue(10)> _
    Public Property Y() As Integer
        Get
            Return mY1
        End Get
        Set(ByVal Value As Integer)
            mY1 = Value
            prc_PosicionaMe()
        End Set
    End Property
    ''' <summary>
    ''' The line color is the control's background color; the constructor sets it to Silver to match
    ''' the declared default.
    ''' </summary>
    <ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Silver"), ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All), ComponentModel.Category("Apariencia"), ComponentModel.Description("Obtiene o establece el color del borde del control")> _
    Public Property BorderColor() As System.Drawing.Color
        Get
            Return BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting the thickness calls prc_PosicionaMe, which applies it through the shadowed Height
    ''' setter, so 3 makes the control 3 pixels tall.
    ''' </summary>
    <ComponentModel.Description("Obtiene o establece el ancho de la línea"), ComponentModel.DefaultValue(1), ComponentModel.Category("Apariencia"), ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All)> _
    Public Property BorderWidth() As Integer
        Get
            Return mBorderWidth
        End Get
        Set(ByVal Value As Integer)
            mBorderWidth = Value
            prc_PosicionaMe()
        End Set
    End Property
    ''' <summary>
    ''' Pushes the stored fields onto the control's bounds. It is called from the constructor, the
    ''' X1, Y and BorderWidth setters and both change overrides.
    ''' </summary>
    Public Sub prc_PosicionaMe()
        Me.Location = New System.Drawing.Point(mX1, mY1)
        ' If no positive end value is stored, the current width is taken as mX2; the size itself
        ' is not changed here.
        If mX2 <= 0 Then mX2 = Me.Width
        ' Left and Top repeat the location just set, so they cause no further move.
        Me.Left = mX1
        Me.Top = mY1
        ' Goes through the shadowed Height setter, so any vertical resize is undone and the height
        ' stays equal to the thickness.
        Me.Height = mBorderWidth
    End Sub
    ''' <summary>
    ''' The base call raises LocationChanged before mX1 and mY1 are updated, so handlers of that
    ''' event still see the old X1 and Y values.
    ''' </summary>
    <ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All)> _
    Protected Overrides Sub OnLocationChanged(ByVal e As System.EventArgs)
        MyBase.OnLocationChanged(e)
        ' Copying the new location in first means the following prc_PosicionaMe assigns the same
        ' location, which ends the cycle.
        mX1 = Me.Location.X
        mY1 = Me.Location.Y
        prc_PosicionaMe()
    End Sub
    <ComponentModel.RefreshPropertiesAttribute(ComponentModel.RefreshProperties.All)> _
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        ' The new width becomes mX2, so dragging the right edge stretches the line. The call after
        ' it sets the height back to mBorderWidth.
        mX2 = Me.Size.Width
        prc_PosicionaMe()
    End Sub
    ''' <summary>
    ''' InitializeComponent runs first, then the defaults are applied and the control is placed at
    ''' X1 = 10, Y = 10 with a height of 1.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.Dock = Windows.Forms.DockStyle.None
        Me.BorderColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Silver)
        ' Me.TabStop is the shadowed property here, so this assignment stores False in _TabStop.
        Me.TabStop = False
        prc_PosicionaMe()
    End Sub
End Class
