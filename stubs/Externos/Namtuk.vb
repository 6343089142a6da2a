' Stand-in for the maker's Namtuk control library: only MyCommandButtonNET, with the members CaldaRio's designers and code use.
Imports System.Drawing.Drawing2D

Namespace Namtuk

    ''' <summary>
    ''' A Button that paints the state colours: *Disabled when disabled, *Down while pressed, *Over under
    ''' the mouse, *Focus when focused, else the normal BackColor/ForeColor (Color.Empty = no change).
    ''' BackColor/ForeColor read back the normal colours; only painting sees the state colour.
    ''' Depth, gradient, image/text effects and sounds are kept only.
    ''' </summary>
    Public Class MyCommandButtonNET
        Inherits Button

        Public Enum ecAppearance
            Flat = 0 : ecNoBorderOpaque = 1 : ecFlat = 2 : eFlat = 3 : ecXPLayout = 4 : ec3D = 5 : Custom = 6 : ecHighlightFlat = 7 : ecWindows = 8
            eccbAppearanceFlat = 9 : NET = 10 : VistaApplButton = 11 : ecFlatLook = 12 : ecGradient = 13 : ecUseControlStyle = 14 : ecWindowsXP = 15
            System = 16 : Themed = 17 : Cool = 18 : ec2D = 19 : ecClassic = 20 : ecDownDarkDshedLight = 21 : ecFlatEx = 22 : ecOpaque = 23 : ecVista = 24 : FlatWithSquareCorner6 = 25
        End Enum
        Public Enum ecAppearanceMode
            Standard = 0 : Normal = 1 : ecButton = 2 : ecMode256 = 3 : ecClassic = 4 : ecModeCaption = 5 : Outlook2000 = 6
        End Enum
        Public Enum ecAppearanceThemes
            Standard = 0 : NineXP = 1 : ThemeXP = 2 : ecCJSmartLook = 3 : Office = 4
        End Enum
        Public Enum ecAppearanceThemesDefault
            classic = 0 : Office2003 = 1 : ThemeXP = 2
        End Enum
        Public Enum ecDepthMode
            Standard = 0
        End Enum
        Public Enum ecEvents
            None = 0 : Up = 1 : ecDoNothing = 2 : MouseOverOut = 3 : ecOver = 4 : MouseOver = 5 : eDepthMouseDown = 6 : MouseDown = 7 : ecDepthOnMouseEnter = 8
            ecEnterLeave = 9 : ecMouseDown = 10 : Over = 11 : ecDefault = 12 : ecEventsDepth2 = 13 : ecOnDown = 14 : eccbEventsButtonDown = 15 : ecTimer = 16 : Gotfocus = 17
            MouseOver1Down3 = 18 : MousePress = 19 : Click = 20 : Down_Up = 21 : ec3D = 22 : ecAlways = 23 : ecDepthOver = 24 : ecEventMouseDownUp = 25 : ecHover = 26
            ecMouseEnter = 27 : EnterKey_Up = 28 : lngButtonDown = 29 : ecAll = 30 : ecClick = 31 : ecEventDown = 32 : ecEventMouseEnterLeave = 33 : ecMouseDownUp = 34
            ecMouseOver = 35 : ecNone = 36 : ecPaint = 37 : LeftMouseDown = 38
        End Enum
        Public Enum ecGradientType
            None = 0 : Custom = 1 : ecGradientTypeFill = 2 : ecGradientVertical = 3 : ecBLIToTLCorner = 4 : OffcieXP = 5
        End Enum
        Public Enum ecImageEffect
            [Nothing] = 0 : ecNone = 1 : ecNoEffect = 2 : None = 3 : eEffectNone = 4 : ecImageEffectNone = 5 : ecImageNone = 6 : Normal = 7 : No_Effect = 8
            eccbImageNormal = 9 : NoEffect = 10 : ecEffectNone = 11 : ecNormal = 12 : LeftToRightImageLeftOfText = 13 : ecBrightened = 14 : ecPlain = 15 : [Shared] = 16
        End Enum
        Public Enum ecImageFilter
            None = 0 : NoFilter = 1
        End Enum
        Public Enum ecSoundSystem
            Windows = 0 : Othersystem = 1
        End Enum
        Public Enum ecTextEffect
            [Nothing] = 0 : ecNone = 1 : ecNoEffect = 2 : None = 3 : eEffectNone = 4 : ecTextEffectNone = 5 : ecTextNoneDown = 6 : No_Effect = 7 : eccbTextStatic = 8
            ecNormal = 9 : NoEffect = 10 : ecEffectNone = 11 : ecTextNormal = 12 : Normal = 13 : ecExtrude = 14 : ecPlain = 15 : ecRaised = 16 : ecTextNone = 17 : Outline = 18
        End Enum
        Public Enum emTooltipStyle
            Windows2000 = 0 : Balloon = 1
        End Enum

        Private Const WM_PAINT As Integer = &HF, WM_ERASEBKGND As Integer = &H14, WM_PRINT As Integer = &H317, WM_PRINTCLIENT As Integer = &H318
        Private _pintando As Integer
        Private _mouseSobre As Boolean
        Private _pressionado As Boolean
        Private _mostrarFoco As Boolean = True
        Private _bordaCor As Color = Color.Empty
        Private _dica As ToolTip
        Private _dicaTexto As String = ""
        Private _dicaIcone As ToolTipIcon = ToolTipIcon.None
        Private _dicaEstilo As emTooltipStyle = emTooltipStyle.Windows2000

        Public Property BackColorDisabled As Color
        Public Property BackColorDown As Color
        Public Property BackColorFocus As Color
        Public Property BackColorOver As Color
        Public Property ForeColorDisabled As Color
        Public Property ForeColorDown As Color
        Public Property ForeColorFocus As Color
        Public Property ForeColorOver As Color

        ''' <summary>Flat border colour (turns the button to FlatStyle.Flat).</summary>
        Public Property BorderColor As Color
            Get
                Return _bordaCor
            End Get
            Set(value As Color)
                _bordaCor = value
                If value.IsEmpty OrElse value.A < 255 Then Return ' the flat border takes no transparency
                FlatStyle = FlatStyle.Flat
                FlatAppearance.BorderColor = value
            End Set
        End Property

        Public Overrides Property BackColor As Color
            Get
                Return If(_pintando > 0, CorDoEstado(True, MyBase.BackColor), MyBase.BackColor)
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                Return If(_pintando > 0, CorDoEstado(False, MyBase.ForeColor), MyBase.ForeColor)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property

        Private Function CorDoEstado(fundo As Boolean, normal As Color) As Color
            Dim c As Color
            If Not Enabled Then
                c = If(fundo, BackColorDisabled, ForeColorDisabled)
            ElseIf _pressionado AndAlso _mouseSobre Then
                c = If(fundo, BackColorDown, ForeColorDown)
            ElseIf _mouseSobre Then
                c = If(fundo, BackColorOver, ForeColorOver)
            ElseIf Focused Then
                c = If(fundo, BackColorFocus, ForeColorFocus)
            End If
            Return If(c.IsEmpty, normal, c)
        End Function

        ' While a paint message is handled BackColor/ForeColor give the state colour.
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg <> WM_PAINT AndAlso m.Msg <> WM_ERASEBKGND AndAlso m.Msg <> WM_PRINT AndAlso m.Msg <> WM_PRINTCLIENT Then
                MyBase.WndProc(m)
                Return
            End If
            _pintando += 1
            Try
                MyBase.WndProc(m)
            Finally
                _pintando -= 1
            End Try
        End Sub

        ' The flat style paints hover and press with its own colours: they get the same ones.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            FlatAppearance.MouseOverBackColor = If(BackColorOver.IsEmpty, MyBase.BackColor, BackColorOver)
            FlatAppearance.MouseDownBackColor = If(BackColorDown.IsEmpty, MyBase.BackColor, BackColorDown)
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _mouseSobre = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _mouseSobre = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then _pressionado = True : Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _pressionado = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            Invalidate()
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            Invalidate()
            MyBase.OnLostFocus(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            _pressionado = False
            Invalidate()
            MyBase.OnEnabledChanged(e)
        End Sub

        ''' <summary>Whether the focus rectangle is drawn.</summary>
        Public Property ShowFocus As Boolean
            Get
                Return _mostrarFoco
            End Get
            Set(value As Boolean)
                _mostrarFoco = value
                Invalidate()
            End Set
        End Property

        Protected Overrides ReadOnly Property ShowFocusCues As Boolean
            Get
                Return _mostrarFoco AndAlso MyBase.ShowFocusCues
            End Get
        End Property

        Public Property ToolTipText As String
            Get
                Return _dicaTexto
            End Get
            Set(value As String)
                _dicaTexto = If(value, "")
                AtualizarDica()
            End Set
        End Property

        Public Property ToolTipIcon As System.Windows.Forms.ToolTipIcon
            Get
                Return _dicaIcone
            End Get
            Set(value As System.Windows.Forms.ToolTipIcon)
                _dicaIcone = value
                AtualizarDica()
            End Set
        End Property

        Public Property ToolTipStyle As emTooltipStyle
            Get
                Return _dicaEstilo
            End Get
            Set(value As emTooltipStyle)
                _dicaEstilo = value
                AtualizarDica()
            End Set
        End Property

        Private Sub AtualizarDica()
            If _dica Is Nothing Then
                If _dicaTexto = "" Then Return
                _dica = New ToolTip()
            End If
            _dica.IsBalloon = _dicaEstilo = emTooltipStyle.Balloon
            _dica.ToolTipIcon = _dicaIcone
            _dica.SetToolTip(Me, _dicaTexto)
        End Sub

        ''' <summary>Repaints the text.</summary>
        Public Sub TextFading_Start()
            Invalidate()
            Update()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _dica IsNot Nothing Then _dica.Dispose() : _dica = Nothing
            MyBase.Dispose(disposing)
        End Sub

        ' Kept only.
        Public Property Appearance As ecAppearance
        Public Property AppearanceMode As ecAppearanceMode
        Public Property AppearanceTheme As ecAppearanceThemes
        Public Property DefaultThemes As ecAppearanceThemesDefault
        Public Property BorderDrawEvent As ecEvents
        Public Property Depth As Short
        Public Property DepthEvent As ecEvents
        Public Property DepthMode As ecDepthMode
        Public Property DropDownPicture As Image
        Public Property DropDownWidth As Short
        Public Property GradientMode As LinearGradientMode
        Public Property GradientType As ecGradientType
        Public Property ImageDisabled As Image
        Public Property ImageDisabledFilter As ecImageFilter
        Public Property ImageDown As Image
        Public Property ImageDownFilter As ecImageFilter
        Public Property ImageEffect As ecImageEffect
        Public Property ImageEffectEvent As ecEvents
        Public Property ImageFocus As Image
        Public Property ImageFocusFilter As ecImageFilter
        Public Property ImageOffset As Point
        Public Property ImageOver As Image
        Public Property ImageOverFilter As ecImageFilter
        Public Property SoundEvent As ecEvents
        Public Property SoundSystem As ecSoundSystem
        Public Property TextEffect As ecTextEffect
        Public Property TextEffectEvent As ecEvents
        Public Property TextEffectSize As Single
        Public Property TextFadeCycle As Short
        Public Property TextFadeEvent As ecEvents
        Public Property TextFadeSpeed As Short
        Public Property TextOffset As Point
    End Class

End Namespace
