''' <summary>
''' A list of strings, cut from a text by a separator and joined back the same way. Reading an item
''' past the end gives an empty string, so short lines of a settings file read their defaults.
''' </summary>
Friend Class ClsTable
    Inherits List(Of String)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(vCapacité As Integer)
        MyBase.New(Math.Max(0, vCapacité))
    End Sub

    Public Sub New(vNombre As Integer, vValeur As String)
        MyBase.New(Math.Max(0, vNombre))
        For vI = 1 To vNombre
            MyBase.Add(vValeur)
        Next
    End Sub

    Public Sub New(vTableau As String())
        MyBase.New(vTableau)
    End Sub

    ''' <summary>
    ''' Cuts vTexte at each vSéparateur (and at each vSépàppliquer, when one is given). An empty
    ''' text gives no item. The list is then padded with vDéfaut up to vMinimum items.
    ''' </summary>
    Public Sub New(vTexte As String, vSéparateur As String, vMinimum As Integer, Optional vDéfaut As String = "", Optional vSépàppliquer As String = "")
        MyBase.New(Math.Max(1, vMinimum))
        If Not String.IsNullOrEmpty(vTexte) Then
            If Not String.IsNullOrEmpty(vSépàppliquer) Then vTexte = vTexte.Replace(vSépàppliquer, vSéparateur)
            AddRange(vTexte.Split(New String() {vSéparateur}, StringSplitOptions.None))
        End If
        Do While Count < vMinimum
            MyBase.Add(vDéfaut)
        Loop
    End Sub

    Default Public Shadows Property Item(vIndex As Integer) As String
        Get
            Return If(vIndex >= 0 AndAlso vIndex < Count, MyBase.Item(vIndex), String.Empty)
        End Get
        Set(vValeur As String)
            Do While Count <= vIndex
                MyBase.Add(String.Empty)
            Loop
            MyBase.Item(vIndex) = vValeur
        End Set
    End Property

    Public Overloads Sub Add(vTexte As String)
        MyBase.Add(vTexte)
    End Sub

    Public Overloads Sub Add(vNombre As Integer)
        MyBase.Add(vNombre.ToString)
    End Sub

    Public Overloads Sub Add(vValeur As Boolean)
        MyBase.Add(vValeur.ToString)
    End Sub

    Public Overloads Sub Add(vObjet As Object)
        MyBase.Add(If(vObjet Is Nothing, String.Empty, CStr(vObjet)))
    End Sub

    ''' <summary>
    ''' Six hexadecimal digits, as the colours are written: &amp;HFF0000 gives "FF0000".
    ''' </summary>
    Public Sub Add_Hex(vNombre As Integer)
        MyBase.Add(vNombre.ToString("X6"))
    End Sub

    ''' <summary>
    ''' Adds only a text that is not empty.
    ''' </summary>
    Public Sub Add_Test(vTexte As String)
        If Not String.IsNullOrEmpty(vTexte) Then MyBase.Add(vTexte)
    End Sub

    Public Function Join(vSéparateur As String) As String
        Return String.Join(vSéparateur, ToArray)
    End Function

    ''' <summary>
    ''' A CSV line. An item may hold several fields already joined by the separator; a line break
    ''' becomes a space and an item with a quote is put between quotes, its quotes doubled.
    ''' </summary>
    Public Function JoinCSV(vSéparateur As String) As String
        Dim lTable As New ClsTable(Count)
        For Each lTexte In ToArray()
            lTexte = If(lTexte, String.Empty).Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
            If lTexte.Contains("""") Then lTexte = """" & lTexte.Replace("""", """""") & """"
            lTable.Add(lTexte)
        Next
        Return lTable.Join(vSéparateur)
    End Function

    Public Function ItemTrim(vIndex As Integer) As String
        Return If(Item(vIndex), String.Empty).Trim
    End Function

    ''' <summary>
    ''' A missing or unreadable number gives 0.
    ''' </summary>
    Public Function ItemInt(vIndex As Integer) As Integer
        Dim lRésultat As Integer
        Return If(Integer.TryParse(ItemTrim(vIndex), lRésultat), lRésultat, 0)
    End Function

    ''' <summary>
    ''' "True" (as Add writes it) or a number other than 0 gives True; anything else False.
    ''' </summary>
    Public Function ItemBool(vIndex As Integer) As Boolean
        Dim lRésultat As Boolean
        Return If(Boolean.TryParse(ItemTrim(vIndex), lRésultat), lRésultat, ItemInt(vIndex) <> 0)
    End Function

    ''' <summary>
    ''' The date as the current culture writes it, else as day/month/year; unreadable text gives
    ''' vDéfaut.
    ''' </summary>
    Public Function ItemDate(vIndex As Integer, vDéfaut As Date) As Date
        Dim lRésultat As Date
        Return If(Date.TryParse(ItemTrim(vIndex), lRésultat), lRésultat.Date, SPC_ConvDate(ItemTrim(vIndex), vDéfaut))
    End Function

    ''' <summary>
    ''' Reads the value's name or number; anything else gives the enum's zero value.
    ''' </summary>
    Public Function ItemEnum(Of T As Structure)(vIndex As Integer) As T
        Dim lRésultat As T = Nothing
        If [Enum].TryParse(ItemTrim(vIndex), lRésultat) AndAlso [Enum].IsDefined(GetType(T), lRésultat) Then Return lRésultat
        Return Nothing
    End Function

End Class
