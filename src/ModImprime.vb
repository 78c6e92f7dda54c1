''' <summary>
''' What the prints share: the page in hundredths of an inch (A4) and the layout that the preview
''' calls again after one of its switches changed.
''' </summary>
Friend Module ModImprime

    Public APageSize As New Size(827, 1169)

    Public ReadOnly ADelegateImprimer As Action(Of ClsImprimeCahier) = AddressOf SPC_Mise_En_Page

    ''' <summary>
    ''' Lays the pages of vCahier out after its AFormat: the paper's orientation and the room that
    ''' the header and the footer take.
    ''' </summary>
    Public Sub SPC_Mise_En_Page(vCahier As ClsImprimeCahier)
        With vCahier.ADéfinitions
            .ASizePage = If(vCahier.AFormat(EFormatPage.Landscape), New Size(APageSize.Height, APageSize.Width), APageSize)
            .AHaut = SPC_Pouce(10) + If(vCahier.AFormat(EFormatPage.Entête), SPC_Pouce(18), 0)
            .ABas = .ASizePage.Height - SPC_Pouce(10) - If(vCahier.AFormat(EFormatPage.Pied), SPC_Pouce(12), 0)
        End With
        vCahier.ADocument.DefaultPageSettings.Landscape = vCahier.AFormat(EFormatPage.Landscape)
    End Sub

End Module
