' Blank placeholders for image lists whose ImageStream resource is absent (Mono cannot write one to a .resx).
Friend Module BlankImages
    Friend Sub Fill(ByVal list As ImageList, ByVal count As Integer)
        While list.Images.Count < count
            list.Images.Add(New Bitmap(list.ImageSize.Width, list.ImageSize.Height))
        End While
    End Sub
End Module
