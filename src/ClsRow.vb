''' <summary>
''' A row of a UEcran: its cells, the object it stands for (ATag) and whether it is the selected one.
''' </summary>
Friend Class ClsRow
    Inherits List(Of ClsCellule)

    Public ATag As Object
    Public ASélecté As Boolean

    Public Sub New(vCapacité As Integer, vTag As Object, vSélecté As Boolean)
        MyBase.New(Math.Max(0, vCapacité))
        ATag = vTag
        ASélecté = vSélecté
    End Sub

    ''' <summary>
    ''' A number, sorted as a number and shown empty when it is 0.
    ''' </summary>
    Public Overloads Sub Add(vNombre As Integer, Optional vCouleur As KnownColor = KnownColor.Transparent)
        Add(New ClsCellule(vNombre, SPC_FormatInteger(vNombre), vCouleur))
    End Sub

    Public Overloads Sub Add(vTexte As String, vCouleur As KnownColor, Optional vAlignement As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter)
        Add(New ClsCellule(vTexte, vTexte, vCouleur) With {.AAlignement = vAlignement})
    End Sub

    Public Overloads Sub Add(vTexte As String)
        Add(vTexte, KnownColor.Transparent)
    End Sub

    ''' <summary>
    ''' vValeur sorts the row and vTexte shows.
    ''' </summary>
    Public Overloads Sub Add(vValeur As Object, vTexte As String)
        Add(New ClsCellule(vValeur, vTexte, KnownColor.Transparent))
    End Sub

    Public Overloads Sub Add(vValeur As Object, vTexte As String, vCouleur As Color)
        Add(New ClsCellule(vValeur, vTexte, vCouleur))
    End Sub

    ''' <summary>
    ''' A colour's name on the colour itself.
    ''' </summary>
    Public Overloads Sub Add(vTexte As String, vCouleur As ClsCouleur)
        Add(New ClsCellule(vTexte, vTexte, vCouleur.AColor))
    End Sub

    ''' <summary>
    ''' vNombre empty cells.
    ''' </summary>
    Public Sub AddSaut(vNombre As Integer)
        For lI = 1 To vNombre
            Add(String.Empty)
        Next
    End Sub

    Public Function Valeur(vColonne As Integer) As Object
        Return If(vColonne < Count, Item(vColonne).AValeur, Nothing)
    End Function

End Class

''' <summary>
''' A cell: what it stands for (AValeur, which also sorts it), its text, its colour and alignment.
''' </summary>
Friend Class ClsCellule
    Public AValeur As Object
    Public ATexte As String
    Public ACouleur As Color
    Public AAlignement As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter

    Public Sub New(vValeur As Object, vTexte As String, vCouleur As Color)
        AValeur = vValeur
        ATexte = vTexte
        ACouleur = vCouleur
    End Sub

    Public Sub New(vValeur As Object, vTexte As String, vCouleur As KnownColor)
        Me.New(vValeur, vTexte, Color.FromKnownColor(vCouleur))
    End Sub

End Class

''' <summary>
''' The rows that a UEcran shows.
''' </summary>
Friend Class ClsListeRow
    Inherits List(Of ClsRow)

    Public Sub New(vCapacité As Integer)
        MyBase.New(Math.Max(0, vCapacité))
    End Sub

    Public Sub New(vRows As IEnumerable(Of ClsRow))
        MyBase.New(vRows)
    End Sub

    Public Function AddNewRow(vCapacité As Integer, Optional vTag As Object = Nothing, Optional vSélecté As Boolean = False) As ClsRow
        Dim lRow As New ClsRow(vCapacité, vTag, vSélecté)
        Add(lRow)
        Return lRow
    End Function

End Class
