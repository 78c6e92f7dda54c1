''' <summary>
''' Where a print line stands, in millimetres: the left margin, then the width of each column.
''' </summary>
Friend Class ClsImprimePosition
    Public ReadOnly ALargeurs As Double()

    Public Sub New(ParamArray vLargeurs As Double())
        ALargeurs = vLargeurs
    End Sub

    ''' <summary>
    ''' The left edge of each column and the right edge of the last, in hundredths of an inch.
    ''' </summary>
    Public Function Bords() As Integer()
        Dim lBords(Math.Max(0, ALargeurs.Length - 1)) As Integer
        Dim lX As Double = If(ALargeurs.Length = 0, 0, ALargeurs(0))
        lBords(0) = SPC_Pouce(lX)
        For lI = 1 To ALargeurs.Length - 1
            lX += ALargeurs(lI)
            lBords(lI) = SPC_Pouce(lX)
        Next
        Return lBords
    End Function
End Class

''' <summary>
''' A drawing of its own on a page (a score sheet): the callback gets the graphics, the origin
''' moved down by ADécalage, and whether to fill the backgrounds.
''' </summary>
Friend Class ClsImprimeDessin
    Public AIndex As Integer
    Public ASize As Size
    Public AFond As Boolean
    Public ADécalage As Integer

    Public Sub New(vIndex As Integer, vSize As Size, vFond As Boolean, vDécalage As Integer)
        AIndex = vIndex
        ASize = vSize
        AFond = vFond
        ADécalage = vDécalage
    End Sub
End Class
