Imports PdfSharp.Fonts

' PDFsharp nie znajduje na Linuksie czcionek sam: raport PDF, pisany czcionką Arial, dostaje
' Liberation Sans z pakietu fonts-liberation, metrycznego bliźniaka Ariala.
Friend Class Czcionka_PDF
    Implements IFontResolver

    Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Return New FontResolverInfo("LiberationSans-Regular")
    End Function

    Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes("/usr/share/fonts/truetype/liberation/" & faceName & ".ttf")
    End Function

End Class
