' Scrolls a text string horizontally across the control, one pixel per timer tick, and lets the
' caller pause the scrolling to edit the text through forwarded key events. The timer tick shifts
' the shared rectangle ARectangle left and invalidates the control. Paint then draws the text in
' repeated copies from that rectangle and restarts the timer, so each step waits for a repaint.
' SP_Init_Width keeps the rectangle's width equal to the measured text plus a gap, and it is rerun
' whenever the text, font or size changes. KeyDown switches between scrolling and a paused mode
' (MArrêt), in which KeyPress, Delete and Backspace edit the text, shown right-aligned.
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Windows

Partial Friend Class UDéfilement

#Region "Déclarations"

    '***************************************************************************
    'Attributs
    '***************************************************************************
    Private Const CCaractères As String = "[ -~¡-£¥ª-" & ChrW(&HAD) & "°±µ·»¼¿Ä-ÇÉÑÖÜß-âä-ïñ-ôö-øú-üÿ]"
    ''' <summary>
    ''' Stays False until the constructor ends and while Resize is running, so Resize ignores events
    ''' raised by InitializeComponent and by its own layout calls.
    ''' </summary>
    Private MFlag As Boolean = False

    Private ATexte As String
    Private AFont As Font
    Private MBrush As Brush
    ''' <summary>
    ''' Only X and Width vary: X is the scroll offset (0 down to -Width), Width is set by
    ''' SP_Init_Width, and the height is the control's own.
    ''' </summary>
    Private ARectangle As Rectangle
    Private AFormat As StringFormat
    ''' <summary>
    ''' Copy of AFormat aligned to the far edge, used to right-align the text while paused.
    ''' </summary>
    Private MFormatFar As StringFormat
    ''' <summary>
    ''' True while paused for editing; KeyDown sets it with Right and clears it with Left.
    ''' </summary>
    Private MArrêt As Boolean

#End Region 'Déclarations

#Region "Initialisations"

    '***************************************************************************
    'Constructeur
    '***************************************************************************
    Public Sub New()
        MyBase.New()
        'Manipulations réalisées par le concepteur
        InitializeComponent()

        ATexte = "Défilement"
        AFont = Font
        MBrush = New SolidBrush(Color.Black)
        ARectangle = New Rectangle(New System.Drawing.Point(0, 0), Bounds.Size)
        ' NoClip lets the text draw past the rectangle edges, and LineAlignment centres it
        ' vertically in the control's height.
        AFormat = New StringFormat(StringFormatFlags.NoClip)
        AFormat.LineAlignment = StringAlignment.Center
        AFormat.Alignment = StringAlignment.Near
        MFormatFar = New StringFormat(AFormat)
        MFormatFar.Alignment = StringAlignment.Far
        MArrêt = False

        MFlag = True
    End Sub

#End Region 'Initialisations

#Region "Evènements"

    '***************************************************************************
    'Destruction du contrôle
    '***************************************************************************
    Private Sub Me_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Disposed
        ' Stopping the timer first keeps a tick from invalidating the control after its drawing
        ' objects are released. AFont is the control's own Font and is not disposed here.
        V_Tempo.Stop()
        If MBrush IsNot Nothing Then
            MBrush.Dispose()
            MBrush = Nothing
        End If
        If AFormat IsNot Nothing Then
            AFormat.Dispose()
            AFormat = Nothing
        End If
        If MFormatFar IsNot Nothing Then
            MFormatFar.Dispose()
            MFormatFar = Nothing
        End If
    End Sub

    '****************************************************************************
    'Redimensionnement
    '****************************************************************************
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        If MFlag Then
            MFlag = False
            SuspendLayout()

            'Bonne taille dans le Rectangle
            ARectangle = New Rectangle(New System.Drawing.Point(0, 0), Bounds.Size)

            'Calcul de la largeur du texte à défiler
            SP_Init_Width()
            ResumeLayout()
            MFlag = True
        End If
    End Sub

    '***************************************************************************
    'Modification de la caractéristique Police
    '***************************************************************************
    Private Sub Me_FontChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.FontChanged
        AFont = Font
        SP_Init_Width()
    End Sub

    '***************************************************************************
    'Gestion du défilement
    '***************************************************************************
    Private Sub V_Tempo_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles V_Tempo.Tick
        ' The timer is stopped here and restarted by Paint, so the next step is only scheduled
        ' after the previous frame has been drawn.
        V_Tempo.Stop()

        With ARectangle
            ' Moves one pixel left until a full copy has left the view, then jumps back. With
            ' Width 200, X runs 0, -1 … -200, then 0. The next copy starts Width further right, so
            ' at -200 it sits where the first one sits at 0 and the jump does not show.
            If .X > 0 - .Width Then
                .X -= 1
            Else
                .X = 0
            End If
        End With
        Invalidate()
    End Sub

    '***************************************************************************
    'Dessin du contrôle
    '***************************************************************************
    Private Sub Me_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        With e.Graphics
            Dim vRectangle As Rectangle = ARectangle
            ' Right edge of the area to fill; the copies drawn below stop once one reaches it.
            Dim vMaxWidth As Integer = CInt(.VisibleClipBounds.Width)

            If Not MArrêt Then
                'Dessin du texte
                .DrawString(ATexte, AFont, MBrush, vRectangle, AFormat)

                'Recherche de la position de départ scrolling
                If vRectangle.Width Then
                    While Not vRectangle.X + vRectangle.Width >= vMaxWidth
                        vRectangle.X += vRectangle.Width
                        .DrawString(ATexte, AFont, MBrush, vRectangle, AFormat)
                    End While
                End If

                ' Restarts the timer stopped in the tick handler, so scrolling only continues
                ' while painting happens.
                V_Tempo.Start()
            Else
                ' Paused: a single copy is placed so its rectangle ends at the visible right edge,
                ' and the far format puts the text's end on that edge, keeping the typing point in
                ' view.
                vRectangle.X = vMaxWidth - vRectangle.Width
                .DrawString(ATexte, AFont, MBrush, vRectangle, MFormatFar)
            End If
        End With
    End Sub

#End Region 'Evènements

#Region "Propriétés"

    '***************************************************************************
    'Modilité - texte affiché
    '***************************************************************************
    <ComponentModel.DefaultValue("Défilement")>
    Public Property ValeurTexte() As String
        Get
            Return ATexte
        End Get
        Set
            ' The width is remeasured before repainting so the copies are spaced for the new text.
            ATexte = Value
            SP_Init_Width()
            Invalidate()
        End Set
    End Property

    '***************************************************************************
    'Modilité - couleur de fond
    '***************************************************************************
    Public WriteOnly Property ValeurFond() As Color
        Set
            ' No getter; BackColor is read from the control itself.
            BackColor = Value
        End Set
    End Property

#End Region 'Propriétés

#Region "Méthodes Publiques"

    '***************************************************************************
    'Effacement
    '***************************************************************************
    Public Sub Clear()
        ATexte = String.Empty
        SP_Init_Width()
        Invalidate()
    End Sub

    '***************************************************************************
    'Modification de la couleur du caractËre
    '***************************************************************************
    Public WriteOnly Property Ecriture() As Color
        Set
            ' The old brush is released before it is replaced. No Invalidate is made, so the new
            ' colour appears at the next repaint.
            If MBrush IsNot Nothing Then
                MBrush.Dispose()
            End If
            MBrush = New SolidBrush(Value)
        End Set
    End Property

    '***************************************************************************
    'Gestion des touches
    '***************************************************************************
    Public Sub KeyDown(ByVal vKeys As Keys)
        ' F6 to F8 tune the speed: the interval is the milliseconds between one-pixel steps, so F7
        ' speeds up the scroll down to 1 and F8 slows it up to 100.
        Select Case vKeys
            Case Keys.F6
                'Reset du Timer
                V_Tempo.Interval = 30

            Case Keys.F7
                ' Diminue l'intervalle du Timer
                V_Tempo.Interval = Math.Max(1, V_Tempo.Interval - 1)

            Case Keys.F8
                ' Augmente l'intervalle du Timer
                V_Tempo.Interval = Math.Min(100, V_Tempo.Interval + 1)

            Case Keys.Right
                V_Tempo.Stop()
                MArrêt = True

            Case Keys.Left
                V_Tempo.Start()
                MArrêt = False
        End Select

        ' Editing keys only act while paused, whether Right set MArrêt earlier or in this same
        ' call.
        If MArrêt Then
            Select Case vKeys
                Case Keys.Delete
                    ATexte = String.Empty
                    SP_Init_Width()

                Case Keys.Back
                    ' The length is used as a condition, so nothing is removed from an empty text.
                    If ATexte.Length Then
                        ATexte = ATexte.Substring(0, ATexte.Length - 1)
                        SP_Init_Width()
                    End If
            End Select
        End If
        ' Repaints after any key so a change of mode or text shows at once; in scrolling mode the
        ' repaint also restarts the timer.
        Invalidate()
    End Sub

    '***************************************************************************
    'Gestion des caractËres
    '***************************************************************************
    Public Sub KeyPress(ByVal vChar As Char)
        If MArrêt Then
            ' Only a character matching the class in CCaractères is appended; any other character
            ' is ignored.
            If Regex.IsMatch(vChar, CCaractères, RegexOptions.Singleline) Then
                ATexte &= vChar
                SP_Init_Width()
                Invalidate()
            End If
        End If
    End Sub

#End Region 'MÈthodes Publiques

#Region "Méthodes Privées"

    '***************************************************************************
    'Calcul de la largeur du texte à défiler
    '***************************************************************************
    Private Sub SP_Init_Width()
        ' A temporary Label supplies a Graphics for measuring, apart from this control's own
        ' painting.
        With (New Label())
            Dim vGraphics As Graphics = .CreateGraphics()

            ' The ten dashes are measured but never drawn, so they add a blank gap between copies.
            ' A layout width of 0 sets no wrapping limit, and Ceiling rounds up so copies never
            ' overlap.
            ARectangle.Width = Convert.ToInt32(Math.Ceiling(vGraphics.MeasureString(ATexte & "----------", AFont, 0, AFormat).Width))
            vGraphics.Dispose()
            .Dispose()
        End With
    End Sub

#End Region 'MÈthodes Privées

End Class
