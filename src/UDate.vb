''' <summary>
''' A titled date, kept between two bounds. The date given by an initialisation is its origin, so
''' the field knows whether it was modified. Only the user's change raises ChangeTexte.
''' </summary>
Friend Class UDate
    Inherits UCadre

    Public Event ChangeTexte()

    Private ReadOnly V_Date As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = CDateLong}
    Private AOrigine As Date
    Private ACalcul As Boolean

    Public Sub New()
        SP_Saisie(V_Date)
        AddHandler V_Date.ValueChanged, AddressOf SP_ValueChanged
    End Sub

    ''' <summary>
    ''' The date, moved into the season that starts in July of vAnnée, as origin.
    ''' </summary>
    Public WriteOnly Property Année(vAnnée As Integer) As Date
        Set(vDate As Date)
            Dim lDate = New Date(If(vDate.Month > 6, vAnnée, vAnnée + 1), vDate.Month, Math.Min(vDate.Day, Date.DaysInMonth(If(vDate.Month > 6, vAnnée, vAnnée + 1), vDate.Month)))
            Set_Date(SPC_Date_Minimum(lDate), SPC_Date_Maximum(lDate), lDate) = lDate
        End Set
    End Property

    Default Public WriteOnly Property Item(vAnnée As Integer) As Date
        Set(vDate As Date)
            Année(vAnnée) = vDate
        End Set
    End Property

    Default Public WriteOnly Property Item(vMinimum As Date, vMaximum As Date, vDéfaut As Date) As Date
        Set(vDate As Date)
            Set_Date(vMinimum, vMaximum, vDéfaut) = vDate
        End Set
    End Property

    ''' <summary>
    ''' Bounds the date and sets it as origin; a date outside the bounds gives vDéfaut, itself kept
    ''' within them.
    ''' </summary>
    Public WriteOnly Property Set_Date(vMinimum As Date, vMaximum As Date, vDéfaut As Date) As Date
        Set(vDate As Date)
            Set_MinMax(vMinimum, vMaximum)
            If vDate < vMinimum OrElse vDate > vMaximum Then vDate = vDéfaut
            SP_Date(vDate)
            AOrigine = V_Date.Value.Date
        End Set
    End Property

    Public Sub Set_MinMax(vMinimum As Date, vMaximum As Date)
        ACalcul = True
        V_Date.MinDate = DateTimePicker.MinimumDateTime
        V_Date.MaxDate = DateTimePicker.MaximumDateTime
        V_Date.MinDate = vMinimum.Date
        V_Date.MaxDate = vMaximum.Date
        ACalcul = False
    End Sub

    Public Function Get_Date() As Date
        Return V_Date.Value.Date
    End Function

    Public Function Get_Texte() As String
        Return Get_Date.ToString(CDateLong)
    End Function

    Public Sub PrésentModifier(ByRef vPrésent As Boolean, ByRef vModif As Boolean)
        vModif = vModif OrElse Get_Date() <> AOrigine
    End Sub

    Private Sub SP_Date(vDate As Date)
        ACalcul = True
        V_Date.Value = New Date(Math.Min(Math.Max(vDate.Ticks, V_Date.MinDate.Ticks), V_Date.MaxDate.Ticks))
        ACalcul = False
    End Sub

    Private Sub SP_ValueChanged(sender As Object, e As EventArgs)
        If Not ACalcul Then RaiseEvent ChangeTexte()
    End Sub

End Class
